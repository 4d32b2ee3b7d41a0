' Runs the CANopen configuration window's life cycle. Load binds numbered designer controls into
' indexed control arrays and wires their handlers, prepares flags and a set number, then fills
' texts and values. ConnectionStatusChange reacts to communication notifications by refreshing
' values, running a MainLoop cycle or closing the window. MainLoop builds the set once per online
' phase and then starts and reads it, while FormClosed clears that set and saves the window
' position. Shared state such as bInit, bFormIsLoaded, bStartCanOpenSet, wCanOpenSet and
' wOldTabTPDOIndex controls which steps run.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports HwParameters.PLC.Params
Imports HwParameters.PLC.Kommunikation

Partial Friend Class frmConfigCANopen
    Inherits HwParameters.BasicForm

#Region "Form"

    ''' <summary>
    ''' Order matters here: every control array must be filled before SetLanguageText and the init
    ''' routines index into it, and bFormIsLoaded is set last.
    ''' </summary>
    Private Sub frmConfigCANopen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' lIndex starts at 0 by VB default and is reset to 0 before each later scan, so each array
        ' is numbered from zero.
        Dim lIndex As Short

        ' The wait cursor covers the whole load and is set back to the default cursor near the
        ' end.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Subscribes to the control unit reset event so that the third change notice can be hidden
        ' after a reset.
        AddHandler MainModule.AfterResetControlUnit, AddressOf AfterResetUnit

        ' Funktionsweise: die Labels werden mit den über ihren Namen gefundenen
        ' Controls aneinandergehängt. Dabei ist _lblxxx_0 das neue Label, _lblXxx_ 
        ' repräsentiert aber das Original Control
        '
        Do
            ' Each scan probes _name_0, _name_1 and so on, and stops at the first name that is not
            ' found. For example, if _txtSensorMask_0 to _2 exist, indices 0 to 2 are registered
            ' and the scan ends at 3, so any control after a gap in the numbering is never
            ' registered.
            Dim tBox As System.Windows.Forms.TextBox = ReflectionInfo.GetControlByName("_txtSensorMask_" & lIndex, Me)
            If Not IsNothing(tBox) Then
                txtSensorMask.SetIndex(tBox, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' The reset is needed because otherwise this scan would start at the index where the
        ' previous scan stopped.
        lIndex = 0
        Do
            Dim tBox As System.Windows.Forms.TextBox = ReflectionInfo.GetControlByName("_txtCanOpenConfig_" & lIndex, Me)

            If Not IsNothing(tBox) Then
                txtCanOpenConfig.SetIndex(tBox, lIndex)
                ' The configuration, hysteresis and assignment text boxes get Enter, KeyPress,
                ' KeyDown and Leave handlers here. The sensor and switch mask boxes are only
                ' registered into their arrays.
                AddHandler tBox.Enter, AddressOf txtCanOpenConfig_Enter
                AddHandler tBox.KeyPress, AddressOf txtCanOpenConfig_KeyPress
                AddHandler tBox.KeyDown, AddressOf txtCanOpenConfig_KeyDown
                AddHandler tBox.Leave, AddressOf txtCanOpenConfig_Leave
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim tBox As System.Windows.Forms.TextBox = ReflectionInfo.GetControlByName("_txtTPDOHyst_" & lIndex, Me)
            If Not IsNothing(tBox) Then
                txtTPDOHyst.SetIndex(tBox, lIndex)
                AddHandler tBox.Enter, AddressOf txtTPDOHyst_Enter
                AddHandler tBox.KeyPress, AddressOf txtTPDOHyst_KeyPress
                AddHandler tBox.KeyDown, AddressOf txtTPDOHyst_KeyDown
                AddHandler tBox.Leave, AddressOf txtTPDOHyst_Leave
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim tBox As System.Windows.Forms.TextBox = ReflectionInfo.GetControlByName("_txtTPDOAssign_" & lIndex, Me)
            If Not IsNothing(tBox) Then
                txtTPDOAssign.SetIndex(tBox, lIndex)
                AddHandler tBox.Enter, AddressOf txtTPDOAssign_Enter
                AddHandler tBox.KeyPress, AddressOf txtTPDOAssign_KeyPress
                AddHandler tBox.KeyDown, AddressOf txtTPDOAssign_KeyDown
                AddHandler tBox.Leave, AddressOf txtTPDOAssign_Leave
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim tBox As System.Windows.Forms.TextBox = ReflectionInfo.GetControlByName("_txtSwitchMask_" & lIndex, Me)
            If Not IsNothing(tBox) Then
                txtSwitchMask.SetIndex(tBox, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            ' Label arrays are only indexed and get no handlers.
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblID_EMCYProdUnit_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblID_EMCYProdUnit.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblNodeID_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblNodeID.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblSensorMask_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblSensorMask.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblSensorMaskUnit_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblSensorMaskUnit.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblSwitchMask_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblSwitchMask.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblSwitchMaskUnit_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblSwitchMaskUnit.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblTPDOAssign_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblTPDOAssign.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblTPDOHystUnit_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblTPDOHystUnit.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblTPDOTxType_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblTPDOTxType.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim lbl As System.Windows.Forms.Label = ReflectionInfo.GetControlByName("_lblChangeValues_" & lIndex, Me)

            If Not IsNothing(lbl) Then
                lblChangeValues.SetIndex(lbl, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        'Init. the "Aborichtung" and "Schalterstatus" groupbox

        lIndex = 0
        ' Each supervision radio button gets CheckedChanged only after SetIndex, so the handler
        ' can find the button in the array.
        Do
            Dim opt As System.Windows.Forms.RadioButton = ReflectionInfo.GetControlByName("_optSupervisionOpt_" & lIndex, Me)

            If Not IsNothing(opt) Then
                optSupervisionOpt.SetIndex(opt, lIndex)
                AddHandler opt.CheckedChanged, AddressOf optSupervisionOpt_CheckedChanged
                lIndex += 1
            Else
                Exit Do
            End If
        Loop


        lIndex = 0
        Do
            ' ConnectionStatusChange enables and disables fraTab(0) to fraTab(2), so at least
            ' three panels must be found here.
            Dim fra As System.Windows.Forms.Panel = ReflectionInfo.GetControlByName("_fraTab_" & lIndex, Me)

            If Not IsNothing(fra) Then
                fraTab.SetIndex(fra, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim grb As System.Windows.Forms.GroupBox = ReflectionInfo.GetControlByName("_fraConfigGeneral_" & lIndex, Me)

            If Not IsNothing(grb) Then
                fraConfigGeneral.SetIndex(grb, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            Dim grb As System.Windows.Forms.GroupBox = ReflectionInfo.GetControlByName("_fraSupervisionOpt_" & lIndex, Me)

            If Not IsNothing(grb) Then
                fraSupervisionOpt.SetIndex(grb, lIndex)
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        lIndex = 0
        Do
            ' All EDS file buttons share one Click handler. SetLanguageText labels indices 0 and
            ' 1.
            Dim cmd As System.Windows.Forms.Button = ReflectionInfo.GetControlByName("_cmdEDSFile_" & lIndex, Me)

            If Not IsNothing(cmd) Then
                cmdEDSFile.SetIndex(cmd, lIndex)
                AddHandler cmd.Click, AddressOf cmdEDSFile_Click
                lIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' Fenstertag mit Wert für Systeminfo versehen
        Me.Tag = kCanOpenConfig

        ' Init flags
        bStartCanOpenSet = False
        ' bInit stays False during initialization so that SetLanguageText skips its TPDO refresh
        ' at the end. It becomes True after texts and access rights are set.
        bInit = False

        ' Ini. Set number
        wCanOpenSet = GetNewSetNumber()

        ' The service list and extended configuration are set up before InitCanOpenConfig, and the
        ' state display follows these steps.
        InitSevlist()
        SetUpExtendendConfiguration()
        InitCanOpenConfig()

        ShowCanOpenState()

        ' Restores the window position from the "CanOpenConfig" section, which is the same key
        ' that FormClosed saves under.
        Call Files.IniLoadPos(Me, "CanOpenConfig")

        SetLanguageText()

        ' Builds the identity that later version-change notices are compared against. A system
        ' name A, hardware type 5 and version name B give "A_5_B".
        sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

        ' Applies the current access rights once at start-up by running the access-change branch,
        ' which enables or disables the tab panels according to bFullAccess.
        Call ConnectionStatusChange(eCommStatus.eParamAccessChange, Nothing, Nothing)

        bInit = True

        tabCanOpenConfig.SelectedIndex = 0

        ' Clears any text highlight that the baud rate combo box got while it was being filled.
        cmbBaudrate.SelectionLength = 0

        ' Generiere CanOpen Setliste
        bCanOpenActive = True

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Set last, so that the checkbox CheckStateChanged handlers do not send values to the
        ' device while the load fills the controls.
        bFormIsLoaded = True

    End Sub

    ''' <summary>
    ''' Hides the third change notice when the control unit reports a reset. The Visible test skips
    ''' the assignment when the notice is already hidden.
    ''' </summary>
    Private Sub AfterResetUnit(ByVal sender As Object, ByVal e As System.EventArgs)
        If lblChangeValues(2).Visible Then lblChangeValues(2).Visible = False
    End Sub

    Private Sub frmConfigCANopen_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        ' Forwards key presses to the shared key handler with this window as context.
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Fills every caption from the language table. When called again after load (bInit True), it
    ''' also rebuilds the TPDO type texts and values so that dynamically filled fields follow the
    ''' new language.
    ''' </summary>
    Sub SetLanguageText()

        Dim lIndex As Short
        Dim newStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        ' Maske an Sprache anpassen
        SetFormFont(Me)

        ' Titel Maske
        Me.Text = sLanguage(1232)

        ' Titel Parameterfelder
        fraConfigGeneral(0).Text = sLanguage(1239)
        fraConfigGeneral(1).Text = sLanguage(1194)
        fraConfigGeneral(2).Text = sLanguage(1533)
        ' Tab pages are looked up by key. If a page is renamed, the lookup finds nothing and the
        ' assignment fails.
        tabCanOpenConfig.TabPages("Allgemein").Text = sLanguage(1238) ' "Generell"
        tabCanOpenConfig.TabPages("Status").Text = sLanguage(1213)

        ' Maskenparameter beschriften
        chkCanOpenOn.Text = sLanguage(1191)
        ' The literal " ($NODEID)" is appended to the translated text, so it stays the same in
        ' every language.
        lblNodeNo.Text = sLanguage(1192) & " ($NODEID)"
        lblTimeOutDelay.Text = sLanguage(1193)

        ' Titel Schlüsselwörter Baudrate ("Baud" mit anschließender Kilobit Anzeige)
        fraBaudrate.Text = sLanguage(578)

        ' Titel Parameterfelder
        lblPartnerNodeNo.Text = sLanguage(1202)
        chkSupervisionOn.Text = sLanguage(1195)
        lblHBeatConsTime.Text = sLanguage(1203)
        lblHBeatProdTime.Text = sLanguage(1204)
        lblID_HBeatCons.Text = sLanguage(1241)
        lblID_HBeatProd.Text = sLanguage(1241)
        lblID_LifeTimeGuarding.Text = sLanguage(1241)

        optSupervisionOpt(0).Text = sLanguage(1196)
        optSupervisionOpt(1).Text = sLanguage(1197)

        ' The width is taken from the rendered text plus 25 pixels for the radio glyph and
        ' spacing, so a 100-pixel text gives 125. It must come after the text is assigned.
        optSupervisionOpt(0).Width = TextWidth(optSupervisionOpt(0).Text, Me) + 25
        optSupervisionOpt(1).Width = TextWidth(optSupervisionOpt(1).Text, Me) + 25

        lblGuardingTime.Text = sLanguage(1200)
        lblLifeTimeFactor.Text = sLanguage(1201)

        ' Titel Parameterfelder
        fraConfigGeneral(3).Text = sLanguage(1531)
        chkEMCYOn.Text = sLanguage(1199)
        lblID_EMCYProd.Text = sLanguage(1241)
        lblID_SYNCCons.Text = sLanguage(1205)
        lblID_ClientSDO.Text = sLanguage(1206)
        lblID_ServerSDO.Text = sLanguage(1207)


        ' Allgemeine Variablen-Felder
        fraEDSFile.Text = sLanguage(1233)
        cmdEDSFile(0).Text = sLanguage(1208)
        cmdEDSFile(1).Text = sLanguage(1208) & " " & sLanguage(1263)

        cmdExplPDOsFile.Text = sLanguage(1215)

        ' Rx PDO Felder
        FlxGrdRPDO.Cols(2).Caption = sLanguage(1241)
        ' FlexGrid captions are set by column index: columns 0, 2, 4 and 6 in the RPDO grid and 1,
        ' 3 and 5 in the TPDO grid. Reordering the columns moves these captions.
        FlxGrdRPDO.Cols(0).Caption = sLanguage(1530)
        FlxGrdRPDO.Cols(4).Caption = sLanguage(1209)
        FlxGrdRPDO.Cols(6).Caption = sLanguage(1250)

        fraRPDO1.Text = sLanguage(1253)
        fraRPDO2To4.Text = sLanguage(1231)

        ' Rx PDO, als status Felder
        cmdSwitch.Text = sLanguage(944)
        cmdSensor.Text = sLanguage(930)
        cmdBitColl.Text = sLanguage(908)

        cmdClose.Text = sLanguage(168)

        lblChangeValues(0).Text = sLanguage(1532)

        ' All three change notices get the same style: red, bold while keeping italic, and hidden
        ' until a change occurs. A new Font is built because the style of an existing Font cannot
        ' be changed.
        lblChangeValues(0).ForeColor = Color.Red
        newStyle = GetFontStyle(True, lblChangeValues(0).Font.Italic, False, False)
        lblChangeValues(0).Font = New Font(lblChangeValues(0).Font.Name, lblChangeValues(0).Font.Size, newStyle, System.Drawing.GraphicsUnit.Point, lblChangeValues(0).Font.GdiCharSet)

        lblChangeValues(0).Visible = False

        lblChangeValues(1).Text = sLanguage(1532)
        newStyle = GetFontStyle(True, lblChangeValues(1).Font.Italic, False, False)
        lblChangeValues(1).Font = New Font(lblChangeValues(1).Font.Name, lblChangeValues(1).Font.Size, newStyle, System.Drawing.GraphicsUnit.Point, lblChangeValues(1).Font.GdiCharSet)

        lblChangeValues(1).ForeColor = Color.Red
        lblChangeValues(1).Visible = False

        FlxGrdTPDO.Cols(3).Caption = sLanguage(1241)
        lblTPDOTxType(0).Text = sLanguage(1211)
        lblTPDOTxType(1).Text = sLanguage(1236)
        lblTPDOTxType(2).Text = sLanguage(1237)
        lblTPDOEvtTim.Text = sLanguage(1240)
        lblTPDOInhTim.Text = sLanguage(1235)
        lblEMCYInhibitTime.Text = sLanguage(1235)

        FlxGrdTPDO.Cols(5).Caption = sLanguage(1250)
        FlxGrdTPDO.Cols(1).Caption = sLanguage(1530)

        lblChangeValues(2).Text = sLanguage(1532)
        lblChangeValues(2).ForeColor = Color.Red
        newStyle = GetFontStyle(True, lblChangeValues(2).Font.Italic, False, False)
        lblChangeValues(2).Font = New Font(lblChangeValues(2).Font.Name, lblChangeValues(2).Font.Size, newStyle, System.Drawing.GraphicsUnit.Point, lblChangeValues(2).Font.GdiCharSet)
        lblChangeValues(2).Visible = False


        fraTPDOAssign.Text = sLanguage(1212)
        fraTPDOHyst.Text = sLanguage(1234)

        ' Status Feld
        FlxGrd_Status(0, 0) = sLanguage(1213)
        FlxGrd_Status(5, 0) = sLanguage(1194)
        FlxGrd_Status(0, 2) = sLanguage(1529)

        ' Receive
        fraReceive.Text = sLanguage(1216)
        fraTransmit.Text = sLanguage(1230)
        FlxGrd_Status(1, 1) = sLanguage(1220)
        FlxGrd_Status(2, 1) = sLanguage(1219)
        FlxGrd_Status(3, 1) = sLanguage(1218)
        FlxGrd_Status(4, 1) = sLanguage(1217)

        ' Transmit
        FlxGrd_Status(6, 1) = sLanguage(1225)
        FlxGrd_Status(7, 1) = sLanguage(1224)
        FlxGrd_Status(8, 1) = sLanguage(1223)
        FlxGrd_Status(9, 1) = sLanguage(1222)
        FlxGrd_Status(10, 1) = sLanguage(1221)

        FlxGrd_Status(2, 2) = sLanguage(1229)


        ' When the parameter number lCANopenTPDOTelLen + 16 does not exist, row 3 is blanked in
        ' columns 2 and 3. Otherwise only column 2 gets a label and column 3 is left as it is.
        If NumberExist(Definitionen.sInOutChannel.lCANopenTPDOTelLen + 16) = False Then
            FlxGrd_Status(3, 2) = ""
            FlxGrd_Status(3, 3) = ""
        Else
            FlxGrd_Status(3, 2) = sLanguage(1228)
        End If

        For lIndex = 0 To 3
            ' "xxx" is replaced by a 1-based number, so label 0 reads "1". The loop counts are
            ' fixed, so the switch array needs at least four labels and the sensor array at least
            ' three.
            lblSwitchMask(lIndex).Text = Replace(sLanguage(1227), "xxx", lIndex + 1)
        Next

        For lIndex = 0 To 2
            lblSensorMask(lIndex).Text = Replace(sLanguage(1226), "xxx", lIndex + 1)
        Next

        fraSensorMask.Text = sLanguage(1251)
        fraSwitchMask.Text = sLanguage(1252)

        ' Bei Sprachwechsel muss auch der aktuelle RPDO geändert werden
        If bInit = True Then
            ' Only done after initialization, because before that the TPDO controls are not yet
            ' filled.
            SetTPDOType()
            ShowTPDOValues(wOldTabTPDOIndex)
        End If

    End Sub

    ''' <summary>
    ''' Checkboxes act as TPDO tab buttons. The number after the last underscore in the name is
    ''' 1-based, so "xxx_3" selects index 2. The previous index is kept in the local
    ''' wOldTabRPDOIndex before wOldTabTPDOIndex is overwritten.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim chkControl As CheckBox
        Dim wOldTabRPDOIndex As Integer

        chkControl = CType(sender, CheckBox)

        wOldTabRPDOIndex = wOldTabTPDOIndex

        ' A name without a numeric suffix makes CInt throw, and a sender that is not a CheckBox
        ' makes the CType above throw.
        wOldTabTPDOIndex = CInt(chkControl.Name.Substring(chkControl.Name.LastIndexOf("_") + 1)) - 1

        ' Clicking the button that is already active toggles it off, so it is forced back to
        ' Checked and nothing else changes.
        If wOldTabRPDOIndex = wOldTabTPDOIndex Then

            Dim hostedCntrl As HostedControl
            Dim chkCntrl As CheckBox

            hostedCntrl = buttonList.Item(wOldTabRPDOIndex)
            chkCntrl = hostedCntrl.Cntrl
            chkCntrl.CheckState = System.Windows.Forms.CheckState.Checked
            Exit Sub

        Else

            Dim hostedCntrl As HostedControl
            Dim chkCntrl As CheckBox

            ' The previous button is unchecked and its grid row is disabled. The row is index + 1
            ' because grid row 0 is the header.
            hostedCntrl = buttonList.Item(wOldTabRPDOIndex)
            chkCntrl = hostedCntrl.Cntrl
            chkCntrl.CheckState = System.Windows.Forms.CheckState.Unchecked
            RowsEnabled(FlxGrdTPDO, wOldTabRPDOIndex + 1, False, 0)

            ShowTPDOValues(wOldTabTPDOIndex)

        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the notification type. Each branch either refreshes the display and runs a
    ''' MainLoop cycle, resets set state or closes the window.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, _
                                        Optional ByVal lParamChangeNumber As Integer = 0, _
                                        Optional ByVal bParamChangeApply As Boolean = False)

        Dim sTmpSystemName As String = ""

        Select Case eStatus

            Case eCommStatus.eChangeToOnline

                ' When going online, values are shown first and then one exchange cycle runs.
                Call ShowCanOpenConfigValues()

                Call MainLoop()

                ' Serial Set starten bzw. neu starten 
            Case eCommStatus.eChangeToOffline
                ' Set number init.
                bStartCanOpenSet = False

                ' bStartCanOpenSet was cleared just above, so the next MainLoop after going online
                ' builds the set again.
                Call ShowCanOpenState()

            Case eCommStatus.eVersionChange

                ' bVersionChange is cleared first and set again only after a successful reinit, so
                ' the later eVersionChangeParamsLoaded branch runs only in that case.
                bVersionChange = False

                sTmpSystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

                ' Wenn es keine Versionsänderung gibt braucht nichts weiter gemacht werden
                If sMySystemName <> sTmpSystemName Then

                    ' The window closes when basis software is not present or when the parameter
                    ' number lCANopenActiveNumber does not exist for the given second argument.
                    If sProperties.bBasisSoftware = False Or Not NumberExist(sInOutChannel.lCANopenActiveNumber, CShort(7)) Then
                        Me.Close()

                    Else

                        ' bInit is False during reinit, for the same reason as during load.
                        bInit = False

                        ' A failed node-number check shows a message and closes the window, and
                        ' Exit Sub skips the rest of the reinit.
                        If Not IsConfigForNodeNumberCorrect() Then
                            MainModule.NORROLIXMsgBox(sLanguage(1036), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(1232), -1)
                            Me.Close()
                            Exit Sub
                        End If

                        ' InitCanOpenConfig reports success. Only then is the stored identity
                        ' updated, so the same version is not handled twice.
                        If InitCanOpenConfig() Then
                            ' Wert ist anzuzeigen

                            Call MainLoop()

                            sMySystemName = sTmpSystemName

                            bInit = True

                            bVersionChange = True
                        Else
                            ' Diese Bedingung muss erfüllt sein gilt Params konnte nicht gelesen werden. In diesem Fall ist die Maske
                            ' Verlassen und die Fehlerbehandlung erfolgt außerhalb.
                            Me.Close()

                        End If

                    End If

                End If

            Case eCommStatus.eVersionChangeParamsLoaded

                ' This is the second stage of a version change. It runs only if the first stage
                ' succeeded, and then rebuilds the extended configuration and the displayed
                ' values.
                If bVersionChange = True Then

                    bVersionChange = False

                    Call SetUpExtendendConfiguration()

                    Call ShowCanOpenConfigValues()

                    Call MainLoop()

                End If

            Case eCommStatus.eParamAccessChange

                ' Limited access? 
                If bFullAccess = False Then
                    ' With limited access all three tab panels are disabled. They are re-enabled
                    ' when full access returns.
                    fraTab(0).Enabled = False
                    fraTab(1).Enabled = False
                    fraTab(2).Enabled = False
                Else
                    fraTab(0).Enabled = True
                    fraTab(1).Enabled = True
                    fraTab(2).Enabled = True
                End If

            Case eCommStatus.eParamsChanged
                Call ShowCanOpenConfigValues()
                Call MainLoop()

            Case eCommStatus.eChangeParDef
                ' A change of parameter definitions closes the window instead of refreshing it.
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    ''' Releases the set number that was obtained on load and clears the active flag. The position
    ''' is saved under the key that load reads.
    ''' </summary>
    Private Sub frmConfigCANopen_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ClearSet(wCanOpenSet, True)

        ' Generiere CanOpen Setliste
        bCanOpenActive = False

        Call Files.IniSavePos(Me, "CanOpenConfig")

    End Sub

#End Region

#Region "Methods"

#End Region

#Region "Properties"

#End Region

#Region "MainLoop"
    '*******************************************************************************
    ' Sub MainLoop():	Zyklischer Datenaustausch mit dem Gerät
    '*******************************************************************************
    Sub MainLoop()

        ' The flag is reset before the message box, so a call made while the box is open does not
        ' show it a second time. The "xxx" placeholder in the text is filled with a fixed name.
        If bTPDOsConfigErr = True Then
            bTPDOsConfigErr = False
            MainModule.NORROLIXMsgBox(sLanguage(1254).Replace("xxx", "FenneVik"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text, -1)
        End If

        ' Solange eine Kommunikation stattfindet, nimmt der System-Timer keine
        ' Messwert-Abfragen vor!
        If Not bOnline Then
            ' While offline nothing is built, started or read, and ShowCanOpenState is skipped as
            ' well.
            Exit Sub
        End If

        ' The set is built on the first online cycle. Afterwards the flag is checked again, so
        ' start and read run only when it is True.
        If bStartCanOpenSet = False Then
            Call MakeCanOpenSet()
        End If

        ' Set Liste abarbeiten
        If bStartCanOpenSet = True Then
            ' Starte Set
            Call StartSet(wCanOpenSet)
        End If

        ' The state display runs between start and read, and it runs even when no set was started.
        ShowCanOpenState()

        ' Kontrollliste auslesen und ausgeben
        If bStartCanOpenSet = True Then
            ' Starte Set
            Call ReadSet(wCanOpenSet)
        End If

    End Sub

#End Region

    Private Sub chkCanOpenOn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCanOpenOn.CheckStateChanged
        ' The guard keeps the load from writing to the device. The CheckState enum is sent as the
        ' value: Unchecked 0, Checked 1, Indeterminate 2.
        If bFormIsLoaded Then
            Kommunikation.SetValue(sInOutChannel.lCANopenActiveNumber, chkCanOpenOn.CheckState, Me.Handle.ToInt32)
        End If
    End Sub

    Private Sub chkEMCYOn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEMCYOn.CheckStateChanged
        If bFormIsLoaded Then
            Kommunikation.SetValue(sInOutChannel.lCANopenEMCYOn, chkEMCYOn.CheckState, Me.Handle.ToInt32)
        End If

        ' This runs even before load finishes, so the two fields follow the checkbox during
        ' initialization. txtCanOpenConfig needs at least ten entries.
        txtCanOpenConfig(9).Enabled = IIf(chkEMCYOn.CheckState = CheckState.Checked, True, False)
        txtEMCYInhibitTime.Enabled = IIf(chkEMCYOn.CheckState = CheckState.Checked, True, False)
    End Sub
End Class
