' Fills the options dialog from shared global settings and writes the user's changes back to those
' globals. On Load it gathers numbered designer controls into indexed collections by name and
' attaches their handlers. It then hides tabs and frames according to the active communication
' type, the demo flag and the CAN baud scan status, and copies the current values into every
' control. The grid-line and zebra handlers apply their changes straight to the four list windows
' and, when it is active, to the parametrizing window. The handlers check bOptionsActive and
' bFormIsLoaded, which Load sets only as its last steps, so filling the controls does not fire
' their side effects.
Option Strict Off
Option Explicit On

Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

	' Dialog zur Auswahl der Rahmeneigenschaften
	Private Sub chkListGrid_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' This handler is attached at load to every checkbox in the chkListGrid collection, and
		' eventSender is whichever box changed.
		Dim Index As Short = chkListGrid.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox))
		Dim i As Short
		Dim wSelect As Integer
		
		Try 
			
			' Both flags become True only at the end of Load. The CheckState assignments made
			' there therefore do not reapply grid styles to the list windows.
			If bFormIsLoaded And bOptionsActive Then
				
				' Fixed3D is the default for any combination that draws lines; only the case with
				' no boxes checked switches the border to None.
				bBorderStyle = eBorderStyle.Fixed3D

				wSelect = 0
				' The two boxes form a two-bit code, with vertical adding 1 and horizontal adding
				' 2. For example, only the horizontal box checked gives 2 and ddHorizontal, while
				' both checked give 3 and ddPlus.
				If chkListGrid(0).CheckState = System.Windows.Forms.CheckState.Checked Then wSelect = 1
				If chkListGrid(1).CheckState = System.Windows.Forms.CheckState.Checked Then wSelect = wSelect + 2
				
				Select Case wSelect
					Case 0
						bBorderStyle = eBorderStyle.None
						' Hier war eigentlich beabsichtigt, dass keine Grid mehr angezeigt wird (verhindert beim Farbtausch, dass Frameninhalt auch grau getönt wird)
						wGridLines = eBorderDirection.ddNone
					Case 1
						wGridLines = eBorderDirection.ddVertical
					Case 2
						wGridLines = eBorderDirection.ddHorizontal
					Case 3
						wGridLines = eBorderDirection.ddPlus
				End Select
				
				' The same style goes to list windows 0 through 3. Direction and color are written
				' only when a border is drawn, so with None the style keeps its previous direction
				' and color.
				For i = 0 To 3
					frmLvwListe(i)._sevList_0.Styles("Normal").Border.Style = bBorderStyle
					If bBorderStyle <> eBorderStyle.None Then
						frmLvwListe(i)._sevList_0.Styles("Normal").Border.Direction = CType(wGridLines, C1.Win.C1FlexGrid.BorderDirEnum)
						frmLvwListe(i)._sevList_0.Styles("Normal").Border.Color = System.Drawing.SystemColors.ControlDark
					End If
				Next 
				
				' The parametrizing window's grid gets the same Normal style, but only while
				' bParametrizingActive is set.
				If bParametrizingActive Then
					gfrmParametrizing._sevList_0.Styles("Normal").Border.Style = bBorderStyle
					If bBorderStyle <> eBorderStyle.None Then
						gfrmParametrizing._sevList_0.Styles("Normal").Border.Direction = CType(wGridLines, C1.Win.C1FlexGrid.BorderDirEnum)
						gfrmParametrizing._sevList_0.Styles("Normal").Border.Color = System.Drawing.SystemColors.ControlDark
					End If
				End If
				
			End If
		Catch Excep As System.Exception
			' Every handler in this class reports errors the same way: it shows the full exception
			' text and does not rethrow, so the dialog stays open.
			MessageBox.Show(Excep.ToString)
		End Try
	End Sub

    Private Sub chkListZebra_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkListZebra.CheckStateChanged
        Dim i As Short

        Try
            If bFormIsLoaded And bOptionsActive Then

                ' Checking stores the flag and gives every list window the stored OLE zebra color
                ' after conversion. The stored color itself is not changed here.
                If chkListZebra.CheckState = CheckState.Checked Then
                    bBackColorZebra = True
                    For i = 0 To 3
                        frmLvwListe(i).ZebraColor = ColorFromOle(lBackColorZebra)
                    Next
                    If bParametrizingActive Then gfrmParametrizing.ZebraColor = ColorFromOle(lBackColorZebra)
                Else
                    ' Unchecking clears the flag and assigns Nothing as the zebra color in the
                    ' same windows. The parametrizing window is included only while it is active.
                    bBackColorZebra = False
                    For i = 0 To 3
                        frmLvwListe(i).ZebraColor = Nothing
                    Next
                    If bParametrizingActive Then gfrmParametrizing.ZebraColor = Nothing
                End If

            End If

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

    Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lvwItem As ListViewItem
        Dim i As Short = 0
        Dim sPortName, sItemKey As String

        Try

            'Scrollen zum gerade aktiven Control
            ScrollToControl(Me.ActiveControl)

            ' The wait cursor is set back to the default near the end of the Try block, once all
            ' controls are filled.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


            'Ansprechen des Control Arrays via Reflection

            Dim _opt As CheckBox = Nothing
            ' Looks up controls named _chkListGrid_0, _chkListGrid_1 and so on, registering each
            ' under its number until a name is not found. A gap in the numbering ends the scan, so
            ' controls after the gap get no index and no handler.
            Do
                _opt = ReflectionInfo.GetControlByName("_chkListGrid_" & i, Me)

                If IsNothing(_opt) = False Then
                    chkListGrid.SetIndex(_opt, i)
                    AddHandler _opt.CheckStateChanged, AddressOf chkListGrid_CheckStateChanged
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' i doubles as the control index, so it is reset to 0 before each name scan. The
            ' frames are only indexed and get no handlers.
            i = 0
            Dim _frame As GroupBox = Nothing
            Do
                _frame = ReflectionInfo.GetControlByName("_fraTabOptions_" & i, Me)

                If IsNothing(_frame) = False Then
                    fraTabOptions.SetIndex(_frame, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop


            i = 0
            Dim _lbl As Label = Nothing
            Do
                _lbl = ReflectionInfo.GetControlByName("_lblIdentifier_" & i, Me)

                If IsNothing(_lbl) = False Then
                    lblIdentifier.SetIndex(_lbl, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop


            i = 0
            Dim _lin As Label = Nothing
            Do
                _lin = ReflectionInfo.GetControlByName("_linBits_" & i, Me)

                If IsNothing(_lin) = False Then
                    linBits.SetIndex(_lin, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The indices given here are the ones optBaudrate(wBaudrate) relies on further down,
            ' so the designer numbering must match the stored baud-rate values.
            i = 0
            Dim _optBR As RadioButton = Nothing
            Do
                _optBR = ReflectionInfo.GetControlByName("_optBaudrate_" & i, Me)

                If IsNothing(_optBR) = False Then
                    optBaudrate.SetIndex(_optBR, i)
                    AddHandler _optBR.CheckedChanged, AddressOf optBaudrate_CheckedChanged
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The language radio buttons are indexed the same way; optLanguage(wLanguageIndex) and
            ' the hiding of indices 5 to 7 below depend on this numbering.
            i = 0
            Dim _optLang As RadioButton = Nothing
            Do
                _optLang = ReflectionInfo.GetControlByName("_optLanguage_" & i, Me)

                If IsNothing(_optLang) = False Then
                    optLanguage.SetIndex(_optLang, i)
                    AddHandler _optLang.CheckedChanged, AddressOf optLanguage_CheckedChanged
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Dim _txtBR As TextBox = Nothing
            Do
                _txtBR = ReflectionInfo.GetControlByName("_txtBaudrate_" & i, Me)

                If IsNothing(_txtBR) = False Then
                    txtBaudrate.SetIndex(_txtBR, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The identifier boxes get enter, key-press and leave handlers from this class,
            ' attached per control instead of through Handles clauses.
            i = 0
            Dim _txtIdentifier As TextBox = Nothing
            Do
                _txtIdentifier = ReflectionInfo.GetControlByName("_txtIdentifier_" & i, Me)

                If IsNothing(_txtIdentifier) = False Then
                    txtIdentifier.SetIndex(_txtIdentifier, i)
                    AddHandler _txtIdentifier.Enter, AddressOf txtIdentifier_Enter
                    AddHandler _txtIdentifier.KeyPress, AddressOf txtIdentifier_KeyPress
                    AddHandler _txtIdentifier.Leave, AddressOf txtIdentifier_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The remote and local UDP port boxes are wired the same way, including key-down and
            ' text-changed handlers.
            i = 0
            Dim _txtURPort As TextBox = Nothing
            Do
                _txtURPort = ReflectionInfo.GetControlByName("_txtUDPRemotePort_" & i, Me)

                If IsNothing(_txtURPort) = False Then
                    txtUDPRemotePort.SetIndex(_txtURPort, i)
                    AddHandler _txtURPort.Enter, AddressOf txtUDPRemotePort_Enter
                    AddHandler _txtURPort.Leave, AddressOf txtUDPRemotePort_Leave
                    AddHandler _txtURPort.KeyPress, AddressOf txtUDPRemotePort_KeyPress
                    AddHandler _txtURPort.KeyDown, AddressOf txtUDPRemotePort_KeyDown
                    AddHandler _txtURPort.TextChanged, AddressOf txtUDPRemotePort_TextChanged
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Dim _txtULPort As TextBox = Nothing
            Do
                _txtULPort = ReflectionInfo.GetControlByName("_txtUDPLocalPort_" & i, Me)

                If IsNothing(_txtULPort) = False Then
                    txtUDPLocalPort.SetIndex(_txtULPort, i)
                    AddHandler _txtULPort.Enter, AddressOf txtUDPLocalPort_Enter
                    AddHandler _txtULPort.Leave, AddressOf txtUDPLocalPort_Leave
                    AddHandler _txtULPort.KeyPress, AddressOf txtUDPLocalPort_KeyPress
                    AddHandler _txtULPort.KeyDown, AddressOf txtUDPLocalPort_KeyDown
                    AddHandler _txtULPort.TextChanged, AddressOf txtUDPLocalPort_TextChanged
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' Starts each dialog session with a return value of 0. cmdScan_Click sets it to 1
            ' before it triggers the OK handler.
            wGlobalReturnValue = 0
            bCommDoubleClick = False

            SetWinStartPos(Me)

            ' The scan button is offered only for the Ethernet type outside the demo version.
            If wDefComm = eCommunicationType.cEthernet And (Not bDemoVersion) Then
                cmdScan.Visible = True
            Else
                cmdScan.Visible = False
            End If

            ' The demo version, UDP, and CAN without a found baud rate all lose both the CAN tab
            ' and the interface tab. Otherwise Ethernet loses only the CAN tab, and CAN or Wrap
            ' lose only the interface tab.
            If bDemoVersion Or (wDefComm = eCommunicationType.cCAN And eCanBaudScanStatus <> eCanBaudScanStatusEnum.eBaudrateFound) Or wDefComm = eCommunicationType.cUDP Then
                tabOptions.TabPages.Remove(tpCAN)
                tabOptions.TabPages.Remove(tpSchnittstelle)
            Else
                If wDefComm = eCommunicationType.cEthernet Then tabOptions.TabPages.Remove(tpCAN)
                If wDefComm = eCommunicationType.cCAN Or wDefComm = eCommunicationType.cWrap Then tabOptions.TabPages.Remove(tpSchnittstelle)
            End If

            ' The empty Then branch means the UDP tab survives only for UDP outside the demo
            ' version; every other case removes it.
            If (bDemoVersion = False And wDefComm = eCommunicationType.cUDP) Then
            Else
                tabOptions.TabPages.Remove(tpUDP)
            End If

            ' For Wrap without a found baud rate, the baud frame is hidden, the identifier frame
            ' moves into its place and the identifiers become editable. In every other case the
            ' identifier boxes and the extended-ID box are read-only.
            If wDefComm = eCommunicationType.cWrap And eCanBaudScanStatus <> eCanBaudScanStatusEnum.eBaudrateFound Then
                fraCanBaud.Visible = False
                fraIdentifier.Left = fraCanBaud.Left

                txtIdentifier(0).Enabled = True
                txtIdentifier(1).Enabled = True
                chkExtendedID.Enabled = True
            Else
                fraCanBaud.Visible = True
                txtIdentifier(0).Enabled = False
                txtIdentifier(1).Enabled = False
                chkExtendedID.Enabled = False
            End If

            SetLanguageText()

            ' wPort is a working copy of the configured port; the selection code below may replace
            ' it with the first usable port.
            wPort = wPortNumber

            ' Only the Ethernet type refreshes the port table and fills the port list view. The
            ' loop starts at 1, so entry 0 of sCommPort is never listed.
            If (wDefComm = eCommunicationType.cEthernet) Then
                Call CheckForPorts()

                wCommPortCountLocal = wCommPortCount

                ' run through all available ports 
                For i = 1 To sCommPort.GetUpperBound(0)
                    With sCommPort(i)
                        sPortName = sLanguage(145) & .wPortNumber

                        If .sFriendlyName <> "" Then sPortName = sPortName & " " & .sFriendlyName

                        ' Items are keyed as "com" plus the port number. If a second entry has the
                        ' same number, the existing item is removed and a warning is shown instead
                        ' of adding it, so that port number ends up missing from the list.
                        sItemKey = "com" & Trim(.wPortNumber.ToString)

                        ' does item exist
                        If ListItemExist(lvwComPort, sItemKey) Then
                            ' item already exist 
                            ' remove item
                            lvwComPort.Items.RemoveByKey(sItemKey)

                            ' The warning text comes from language entry 1185, with the port
                            ' number replacing xxx and a line break replacing yyy.
                            sPortName = Replace(sLanguage(1185), "xxx", .wPortNumber.ToString)
                            sPortName = Replace(sPortName, "yyy", vbCrLf)

                            ' .wPortNumber is already present in the listview, the system prohibits mult. occ. of com-ports
                            NORROLIXMsgBox(sPortName, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(138), -1)
                        Else

                            ' add item 
                            lvwItem = lvwComPort.Items.Add(sItemKey, sPortName, "")
                            ' The check mark and text color both follow bUsePort. The gray text
                            ' color is what the fallback selection below uses to skip unusable
                            ' ports.
                            lvwItem.Checked = .bUsePort

                            If .bUsePort Then
                                lvwItem.ForeColor = System.Drawing.SystemColors.WindowText
                            Else
                                lvwItem.ForeColor = System.Drawing.SystemColors.GrayText
                            End If

                            ' Tag keeps the port number as text; the fallback selection converts
                            ' it back to Short to update wPort.
                            lvwItem.Tag = .wPortNumber.ToString
                            lvwItem.ToolTipText = sPortName

                        End If
                    End With
                Next i

                ' A port is selected only if sCommPort has entries beyond index 0. If the
                ' configured port is not listed, the first item not drawn in gray gets the focus
                ' and becomes wPort.
                If sCommPort.GetUpperBound(0) > 0 Then
                    ' Select portnumber from configuration file (if present)
                    If ListItemExist(lvwComPort, "com" & Trim(wPort.ToString)) Then
                        ' set focus to item
                        lvwComPort.Items("com" & Trim(wPort.ToString)).Selected = True
                        lvwComPort.FocusedItem = lvwComPort.Items("com" & Trim(wPort.ToString))

                    Else
                        'set item cursor to first selectable item
                        For i = 0 To lvwComPort.Items.Count - 1
                            If lvwComPort.Items(i).ForeColor <> SystemColors.GrayText Then
                                lvwComPort.FocusedItem = lvwComPort.Items(i)
                                wPort = CType(lvwComPort.Items(i).Tag, Short)
                                Exit For
                            End If
                        Next
                    End If

                    ' If every item is gray, or the list is empty, FocusedItem may be Nothing. The
                    ' check keeps EnsureVisible from being called on it.
                    nItemSelected = lvwComPort.FocusedItem
                    If nItemSelected IsNot Nothing Then lvwComPort.FocusedItem.EnsureVisible()
                End If
            End If

            ' Stretches the single column to the client width so long port names use the full row.
            lvwComPort.Columns(0).Width = lvwComPort.ClientSize.Width

            fraDll.Visible = False
            cmbDll.Visible = False


            ' CAN and Wrap show the found baud rate. Wrap then shows editable identifiers, while
            ' CAN shows only the read-only node number.
            If wDefComm = eCommunicationType.cCAN Or wDefComm = eCommunicationType.cWrap Then
                If eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound Then
                    'Baudrate anzeigen
                    ShowBaudrate()
                End If

                If wDefComm = eCommunicationType.cWrap Then
                    fraNodeNumber.Visible = False
                    fraIdentifier.Visible = True

                    chkExtendedID.CheckState = If(cWrapMsgType = eBusType.wcExtendedFrame, CheckState.Checked, CheckState.Unchecked)

                    ' Identifier mit Default belegen
                    If lWrapTxIdentifier = lWrapRxIdentifier Then
                        lWrapRxIdentifier = 32
                        lWrapTxIdentifier = 48
                    End If

                    txtIdentifier(0).Text = Hex(lWrapRxIdentifier)
                    txtIdentifier(1).Text = Hex(lWrapTxIdentifier)
                    ' Tag holds the same hex text as the displayed value, so the box's starting
                    ' value stays available after the text is edited.
                    txtIdentifier(0).Tag = Hex(lWrapRxIdentifier)
                    txtIdentifier(1).Tag = Hex(lWrapTxIdentifier)
                Else
                    txtNodeNumber.Enabled = False
                    txtNodeNumber.Text = wMyNodeNumber.ToString

                    fraIdentifier.Visible = False
                    fraNodeNumber.Visible = True

                End If

            End If

            'Baudrate anzeigen
            wBaudrate = wSerialBaudRate
            ' wBaudrate is used directly as the radio-button index, so it must be one of the
            ' indices registered by the name scan.
            optBaudrate(wBaudrate).Checked = True

            ' The device baud-rate flag is copied into a dialog-local working value. The check box
            ' and ShowBaudrateOpt work from that copy.
            bDeviceBaudRate = bControlUnitBaudRate

            chkControlUnitBaudRate.CheckState = If(bDeviceBaudRate, CheckState.Checked, CheckState.Unchecked)

            LMBTunnelCheckStatus()
            ShowBaudrateOpt()

            If wLegacySupport = 1 Then
                chkCommLegacySupport.CheckState = CheckState.Checked
            Else
                chkCommLegacySupport.CheckState = CheckState.Unchecked
            End If

            ' The delay times are also copied to working values; they are shown only while legacy
            ' support is checked.
            wDelay = wDelayTime
            wGraphDelay = wGraphDelayTime

            If chkCommLegacySupport.CheckState = CheckState.Checked Then
                txtDelay.Text = wDelay.ToString
                txtDelay.Visible = True
                lblDelay.Visible = True

                txtGraphDelay.Text = wGraphDelay.ToString
                txtGraphDelay.Visible = True
                lblGraphDelay.Visible = True

                fraDelay.Visible = True
            Else
                txtDelay.Visible = False
                lblDelay.Visible = False

                txtGraphDelay.Visible = False
                lblGraphDelay.Visible = False

                fraDelay.Visible = False
            End If

            ' setup level numbers
            For i = 0 To GetMaxLevel(wDongleAccessMode) - 1
                cmbLevel.Items.Add(i + 1)
            Next

            ' A stored level above the list size selects the last item; with 4 items, level 6
            ' selects index 3 and shows 4. Otherwise the level minus 1 is used as the index.
            If (wAktLevel > cmbLevel.Items.Count) Then
                cmbLevel.SelectedIndex = cmbLevel.Items.Count - 1
            Else
                cmbLevel.SelectedIndex = wAktLevel - 1
            End If

            ' Language options 5 to 7 are hidden before the stored language index is checked.
            optLanguage(7).Visible = False
            optLanguage(6).Visible = False
            optLanguage(5).Visible = False

            optLanguage(wLanguageIndex).Checked = True

            If bDBParNamesAvailable Then
                chkTranslateParameterNames.Enabled = True
            Else
                chkTranslateParameterNames.Enabled = False
            End If

            If bTranslationRequested Then
                chkTranslateParameterNames.CheckState = CheckState.Checked
            Else
                chkTranslateParameterNames.CheckState = CheckState.Unchecked
            End If

            ' The translation-mode box is visible only when one of the three role flags is set.
            ' Its enabled state follows the translate-names box.
            If bNORROLIXDevelopment Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
                chkTranslationMode.Visible = True
            Else
                chkTranslationMode.Visible = False
            End If

            'Doppelklick für Übersetzung an- bzw. ausschalten
            chkTranslationMode.Enabled = chkTranslateParameterNames.Enabled

            If bEditParNamesRequested Then
                chkTranslationMode.CheckState = CheckState.Checked
            Else
                chkTranslationMode.CheckState = CheckState.Unchecked
            End If

            If bMenuBar24Or16 Then
                chkMenuBarBigIcon.CheckState = CheckState.Checked
            Else
                chkMenuBarBigIcon.CheckState = CheckState.Unchecked
            End If

            If Definitionen.bListColumnHeaders Then
                chkColumnHeaders.CheckState = CheckState.Checked
            Else
                chkColumnHeaders.CheckState = CheckState.Unchecked
            End If


            ' The auto-connect flag is read from the registry, with False as the default, and
            ' overwrites the global value before the check box is set.
            bAutoCommStart = GetRegistry("Options", "AutoConnect", False)
            If bAutoCommStart Then
                chkAutoConnect.CheckState = CheckState.Checked
            Else
                chkAutoConnect.CheckState = CheckState.Unchecked
            End If

            If bSlowGraphInBackground Then
                chkGraphSpeed.CheckState = CheckState.Checked
            Else
                chkGraphSpeed.CheckState = CheckState.Unchecked
            End If

            If bBitParamsInClearText Then
                chkBitParamsInClearText.CheckState = CheckState.Checked
            Else
                chkBitParamsInClearText.CheckState = CheckState.Unchecked
            End If


            If bParamUnitAngloAmerican Then
                chkParamUnitAngloAmerican.CheckState = CheckState.Checked
            Else
                chkParamUnitAngloAmerican.CheckState = CheckState.Unchecked
            End If

            ' The filter-row box shows the stored flag but is disabled while a parameter filter is
            ' on or the list filter window is open.
            chkFilterRow.CheckState = IIf(bListFilterRow, CheckState.Checked, CheckState.Unchecked)
            chkFilterRow.Enabled = IIf(bParamFilterOn Or IsFormOpen(gfrmListFilter), False, True)

            If bSaveCPUPower Then
                chkSaveCPUPower.CheckState = CheckState.Checked
            Else
                chkSaveCPUPower.CheckState = CheckState.Unchecked
            End If

            chkSaveCPUPower.Visible = True

            ' For UDP, remote port box 0 shows the broadcast port and box 1 the remote port. Both
            ' local ports are shown but cannot be edited.
            If wDefComm = eCommunicationType.cUDP Then

                _txtUDPRemotePort_0.Text = CType(lUDPBroadcastPort.ToString, String).Trim
                _txtUDPRemotePort_1.Text = CType(lUDPRemotePort.ToString, String).Trim

                txtUDPLocalPort(ePort.wAuto).Text = CType(lUDPLocalBroadcastPort.ToString, String).Trim
                txtUDPLocalPort(ePort.wHand).Text = CType(lUDPLocalPort.ToString, String).Trim
                txtUDPLocalPort(ePort.wAuto).Enabled = False
                txtUDPLocalPort(ePort.wHand).Enabled = False
            End If


            'Zebrafarbe beim Dialogstart anzeigen
            chkListZebra.CheckState = If(bBackColorZebra, CheckState.Checked, CheckState.Unchecked)

            ' The color swatch shows the stored zebra color even when zebra coloring is turned
            ' off.
            picColor.BackColor = ColorFromOle(lBackColorZebra)

            ' Reverses the two-bit mapping used by the grid handler: ddPlus checks both boxes, and
            ' ddNone checks neither.
            chkListGrid(0).CheckState = If(wGridLines = eBorderDirection.ddVertical Or wGridLines = eBorderDirection.ddPlus, CheckState.Checked, CheckState.Unchecked)
            chkListGrid(1).CheckState = If(wGridLines = eBorderDirection.ddHorizontal Or wGridLines = eBorderDirection.ddPlus, CheckState.Checked, CheckState.Unchecked)

            ' From here on the grid and zebra handlers take effect; every control above was filled
            ' while they were still inactive.
            bOptionsActive = True

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' The dialog's help keyword and navigator are copied from the tab that is selected
            ' when the dialog opens.
            HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabOptions.SelectedTab))
            HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabOptions.SelectedTab))

            txtTimeOut.Value = CDec(fGlobalTimeout)

            ' Set last, so the baud-rate, legacy-support and key handlers only react once every
            ' control holds its stored value.
            bFormIsLoaded = True

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

    Private Sub chkControlUnitBaudRate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkControlUnitBaudRate.CheckStateChanged

        Try
            If bFormIsLoaded Then
                ' Keeps the working flag in step with the check box and redraws the baud-rate
                ' options for the new state.
                bDeviceBaudRate = ((chkControlUnitBaudRate.CheckState = System.Windows.Forms.CheckState.Checked))
                ShowBaudrateOpt()
            End If

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

    Private Sub cmdScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScan.Click
        Try
            ' While a connection is online, the user must confirm that it may be stopped;
            ' answering No leaves before anything changes.
            If bOnline Then
                If MsgBox(sLanguage(1158), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, sLanguage(767)) = MsgBoxResult.No Then Exit Sub
                Call StopCommunication(True, False)
            End If

            If wDefComm = eCommunicationType.cEthernet Then
                'SEARCH ALL ports and autobaud
                Call ScanSerialPort()
                ' A scan result of -1 adopts the scanned port as wPort, sets the return value to 1
                ' and closes through the OK handler as if OK had been clicked.
                If sWaiting.wReturnValue = -1 Then
                    wGlobalReturnValue = 1
                    wPort = wPortNumber
                    Call cmdOk_Click(cmdOk, New System.EventArgs())
                End If
            End If

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

    Private Sub frmOptions_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' The flag is cleared while the global key handler runs, so control changes it causes
            ' do not fire the flag-gated handlers. It is set again afterwards.
            bFormIsLoaded = False
            GlobalKeyHandler(eventArgs, Me)
            bFormIsLoaded = True
        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub
    Private Sub chkCommLegacySupport_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCommLegacySupport.CheckStateChanged
        Try
            If bFormIsLoaded Then

                ' Shows or hides the delay fields, loading them from the working delay values kept
                ' since Load. When they are hidden, focus moves to the OK button.
                If (chkCommLegacySupport.CheckState = CheckState.Checked) Then
                    txtDelay.Text = wDelay.ToString
                    txtDelay.Visible = True
                    lblDelay.Visible = True

                    txtGraphDelay.Text = wGraphDelay.ToString
                    txtGraphDelay.Visible = True
                    lblGraphDelay.Visible = True

                    fraDelay.Visible = True
                Else
                    txtDelay.Visible = False
                    lblDelay.Visible = False

                    txtGraphDelay.Visible = False
                    lblGraphDelay.Visible = False

                    fraDelay.Visible = False

                    cmdOk.Focus()

                End If

            End If

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

    Private Sub cmbLevel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbLevel.KeyPress
        Dim KeyAscii As Short
        Dim wLevel As Integer

        Try
            ' Only Return is handled. Its key code is turned into 0 and the event is marked
            ' handled, so the Enter key is not passed on.
            KeyAscii = Convert.ToByte(eventArgs.KeyChar)
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                KeyAscii = 0
                ' The typed text is converted to a level and clamped to the range 1 to the
                ' maximum. For example, typing 9 with a maximum of 4 selects index 3 and shows 4.
                wLevel = CInt(TextToDouble((cmbLevel.Text)))

                If (wLevel > GetMaxLevel(wDongleAccessMode)) Then
                    wLevel = GetMaxLevel(wDongleAccessMode)
                End If

                If (wLevel < 1) Then wLevel = 1

                cmbLevel.SelectedIndex = wLevel - 1
            End If

            eventArgs.KeyChar = Convert.ToChar(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch Excep As System.Exception
            MessageBox.Show(Excep.ToString)
        End Try
    End Sub

End Class
