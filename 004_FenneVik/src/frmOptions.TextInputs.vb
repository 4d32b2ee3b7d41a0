' Manages the option form's text boxes and related controls. Typed values are committed on Enter
' or when focus leaves a box, restored on Escape, and stepped with the arrow keys. It also decodes
' the CAN baud table entry for display, checks that a font can render the current language's
' charset, keeps at least one COM port in use, and writes the settings through SetRegistry. The
' boxes share one pattern: each box's Tag holds its last accepted value. Leave handlers send a
' synthetic Enter or Escape character to the box's KeyPress handler, and Enter handlers post
' SelectAll with BeginInvoke. Exceptions are caught in each handler and shown in a message box.
Imports System.Globalization

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "Fields "


    'if form is raising the central load function

    'flag to show, if communication should be started automatically
    'if MAC VCI is connected to data connector

#End Region

    '---------------------------------------------------------------------------------------
    ' Procedure : txtDelay_Leave
    ' DateTime  : 09-06-2004 14:13
    '---------------------------------------------------------------------------------------
    Private Sub txtDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDelay.Leave
        ' Leaving the box sends a synthetic Enter (character 13) through txtDelay_KeyPress, so
        ' tabbing or clicking away commits or resets the delay exactly as pressing Enter would.
        Try

            txtDelay_KeyPress(txtDelay, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(13))))

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtGraphDelay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGraphDelay.Enter
        Try

            ' Selection is posted with BeginInvoke so it runs after the focus change has finished
            ' processing, rather than while the control is still receiving focus.
            Me.BeginInvoke(New Action(Sub() SelectAllText(txtGraphDelay)))

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtGraphDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGraphDelay.Leave
        Try

            ' The same synthetic Enter as in txtDelay_Leave, committing wGraphDelay through
            ' txtGraphDelay_KeyPress.
            txtGraphDelay_KeyPress(txtGraphDelay, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(13))))

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    'Calculation And Show Baudrate in Options
    Private Sub ShowBaudrate()
        Dim dBaud As Double
        Dim dPrecent As Double
        Dim wBS1 As Short
        Dim wBS2 As Short
        Dim wSJW As Short
        Dim wPr As Short
        Dim wSPP As Short

        Try

            ' Each field is cut from the table entry at wCanBaudRateIndex: dividing by a power of
            ' two and truncating with Int shifts right, then And masks. wBS1 is bits 8 to 13, wBS2
            ' bits 14 to 15, wSPP bit 7, wPr bits 0 to 3 and wSJW bits 4 to 6.
            wBS1 = CShort((Int(Definitionen.lBaudField(Kommunikation.wCanBaudRateIndex) / 256) And &H3F))
            wBS2 = CShort((Int(Definitionen.lBaudField(Kommunikation.wCanBaudRateIndex) / &H4000) And 3))
            wSPP = CShort((Int(Definitionen.lBaudField(Kommunikation.wCanBaudRateIndex) / &H80) And &H1))
            wPr = CShort(Definitionen.lBaudField(Kommunikation.wCanBaudRateIndex) And &HF)
            wSJW = CShort((Int(Definitionen.lBaudField(Kommunikation.wCanBaudRateIndex) / 16) And &H7))

            ' Worked example: wBS1 = 1, wPr = 5, wSJW = 0 gives 16000 / (2 * 2 * 8) = 500, shown
            ' as "500 kBaud", and (5 + 2) / 8 * 100 = 87.50 %. Neither wBS2 nor wSPP enters either
            ' result; they are only displayed.
            dBaud = 16000 / (2 * (wBS1 + 1) * (3 + wPr + wSJW))
            dPrecent = (CDbl((wPr + 2)) / (3 + wPr + wSJW)) * 100

            txtBaudrate(0).Text = wBS1.ToString
            txtBaudrate(1).Text = wBS2.ToString
            txtBaudrate(2).Text = wPr.ToString
            txtBaudrate(3).Text = wSJW.ToString
            txtBaudrate(4).Text = wSPP.ToString

            ' Int truncates the rate, so 16000 / 48 = 333.33 is shown as "333 kBaud"; the sample
            ' point keeps two decimals.
            lblCanBaud.Text = CStr(Int(dBaud)) & " kBaud"
            lblSamplePoint.Text = dPrecent.ToString("0.00") & " %"

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    'Function checks , if needed charset ist available in OS and try to set the same font but different charset
    Private Function CheckForCharset(ByRef sMyFont As Definitionen.FontStruct) As Boolean
        Dim nFontstyle As FontStyle
        Dim nFontScript As Short

        nFontstyle = GetFontStyle(sMyFont.bBold, sMyFont.bItalic, False, False)

        Try

            nFontScript = CShort(GetFontScript(Definitionen.wLanguageIndex))

            ' The charset byte is the script chosen for wLanguageIndex. The comparison below
            ' treats any difference between the resulting Font's GdiCharSet or Name and the
            ' request as a failure.
            lblCharSetTest.Font = New Font(sMyFont.sName, CSng(sMyFont.wSize), nFontstyle, GraphicsUnit.Point, CByte(nFontScript))

            If lblCharSetTest.Font.GdiCharSet = nFontScript And lblCharSetTest.Font.Name = sMyFont.sName Then
                'charset is ok - return true
                CheckForCharset = True
            Else
                ' On a mismatch the ByRef structure is overwritten with the requested charset and
                ' the name, size and style of the font actually produced, so the caller gets a
                ' replacement while the function returns False. False is also returned when an
                ' exception is caught, since nothing is assigned then.
                If lblCharSetTest.Font.Name <> "" Then
                    sMyFont.cCharset = CByte(nFontScript)
                    sMyFont.sName = lblCharSetTest.Font.Name
                    sMyFont.wSize = lblCharSetTest.Font.SizeInPoints
                    sMyFont.bBold = lblCharSetTest.Font.Bold
                    sMyFont.bItalic = lblCharSetTest.Font.Italic
                End If
                CheckForCharset = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    'Add all Options for saving in INI File to Collection
    Private Sub SaveIniOptions()
        Dim RegPath As String = ""

        ' Each SetRegistry call writes under the section held in RegPath at that moment. The
        ' reassignments to "Font\Parameters" and "Font\Desktop" must therefore stay ahead of their
        ' groups; moving a call across one would store it in the other section.
        Try
            'Option saving path
            RegPath = "Options"

            'Standard parameters for communication
            SetRegistry(RegPath, "SerialBaud", wSerialBaudRate)
            SetRegistry(RegPath, "ComPort", wPortNumber)
            SetRegistry(RegPath, "CommType", wLegacySupport)
            SetRegistry(RegPath, "DelayTime", wDelayTime)
            SetRegistry(RegPath, "GraphDelayTime", wGraphDelayTime)
            SetRegistry(RegPath, "Level", wAktLevel)

            'Standard parameters for language and view
            SetRegistry(RegPath, "Language", wLanguageIndex)

            'List View preferences
            SetRegistry(RegPath, "ListColumnHeaders", bListColumnHeaders)

            'parameters for bus comm start, timed graph reaction and save energy mode
            SetRegistry(RegPath, "AutoConnect", bAutoCommStart)

            SetRegistry(RegPath, "AngloAmericanUnits", bParamUnitAngloAmerican)

            SetRegistry(RegPath, "BackgroundGraphMode", bSlowGraphInBackground)

            SetRegistry(RegPath, "SaveCPUPowerMode", bSaveCPUPower)
            SetRegistry(RegPath, "MenuBar24x24", bMenuBar24Or16)

            'List parameters in edit mode
            SetRegistry(RegPath, "ParNamesTranslation", bTranslationRequested)
            SetRegistry(RegPath, "TranslationMode", bEditParNamesRequested)

            'List parameters: grid lines
            SetRegistry(RegPath, "ListGrid", wGridLines)
            SetRegistry(RegPath, "ListBorderStyl", bBorderStyle)

            'List parameters: backcolor:zebra or normal
            SetRegistry(RegPath, "ListZebraOn", bBackColorZebra)
            SetRegistry(RegPath, "ZebraBackColor", lBackColorZebra)

            'First DefaultFont  = Size, Name, Bold, Italic
            RegPath = "Font\Parameters"

            ' The parameter font is saved without a Charset entry; only the desktop font below
            ' stores cCharset.
            SetRegistry(RegPath, "Size", sFont.wSize)
            SetRegistry(RegPath, "Name", sFont.sName)
            SetRegistry(RegPath, "Bold", sFont.bBold)
            SetRegistry(RegPath, "Italic", sFont.bItalic)

            'Second SystemFont = Size, Name, Bold, Italic, Charset
            RegPath = "Font\Desktop"

            SetRegistry(RegPath, "Size", sDesktopFont.wSize)
            SetRegistry(RegPath, "Name", sDesktopFont.sName)
            SetRegistry(RegPath, "Bold", sDesktopFont.bBold)
            SetRegistry(RegPath, "Italic", sDesktopFont.bItalic)
            SetRegistry(RegPath, "Charset", sDesktopFont.cCharset)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtIdentifier_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtIdentifier.GetIndex(eventSender)

        'selects current text
        Try

            ' Index is captured by the lambda, so the posted call selects the same array element
            ' that raised Enter.
            Me.BeginInvoke(New Action(Sub() SelectAllText(txtIdentifier(Index))))


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    Private Sub txtIdentifier_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' KeyAscii holds the character code; Return and Escape are compared below with the Keys
        ' values 13 and 27.
        Dim KeyAscii As Short = Convert.ToByte(eventArgs.KeyChar)
        Dim Index As Short = txtIdentifier.GetIndex(eventSender)
        Dim egn As Integer

        Try

            If KeyAscii = System.Windows.Forms.Keys.Return Then
                KeyAscii = 0

                ' Enter parses the box as hex, and Hex(egn) below rewrites it in canonical form,
                ' e.g. "07ff" becomes "7FF".
                egn = Int32.Parse(txtIdentifier(Index).Text.Trim(), NumberStyles.HexNumber)

                ' Standard IDs are limited to 7FF and extended ones to 1FFFFFFF, depending on
                ' chkExtendedID. Out-of-range input falls back to the last accepted value kept in
                ' Tag, including "FFFFFFFF", which parses to -1.
                If (chkExtendedID.CheckState = System.Windows.Forms.CheckState.Unchecked And egn > &H7FF) Or (chkExtendedID.CheckState = System.Windows.Forms.CheckState.Checked And egn > &H1FFFFFFF) Or egn < 0 Then
                    egn = Int32.Parse(txtIdentifier(Index).Tag.ToString.Trim(), NumberStyles.HexNumber)
                End If

                txtIdentifier(Index).Text = Hex(egn)

                ' The two identifier boxes may not hold the same text. An equal value reverts this
                ' box to its Tag; otherwise the new value becomes the Tag, which Escape and an
                ' emptied box later restore.
                If txtIdentifier(0).Text = txtIdentifier(1).Text Then txtIdentifier(Index).Text = CStr(txtIdentifier(Index).Tag) Else txtIdentifier(Index).Tag = txtIdentifier(Index).Text

                txtIdentifier(Index).SelectAll()

            ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
                KeyAscii = 0
                txtIdentifier(Index).Text = CStr(txtIdentifier(Index).Tag)
                txtIdentifier(Index).SelectAll()
            Else
                ' Other keys are filtered by CheckKey as hex input, with a length limit of 3
                ' digits for standard IDs and 8 for extended ones, matching 7FF and 1FFFFFFF.
                KeyAscii = CheckKey(KeyAscii, txtIdentifier(Index).Text, CShort(txtIdentifier(Index).SelectionLength), CShort(txtIdentifier(Index).SelectionStart), Definitionen.eDataType.eHex, CShort(If(chkExtendedID.CheckState = System.Windows.Forms.CheckState.Unchecked, 3, 8)))
            End If
            ' Writing KeyChar back lets CheckKey replace the typed character; a zero result also
            ' marks the key handled, so the TextBox ignores it.
            eventArgs.KeyChar = Convert.ToChar(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtIdentifier_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtIdentifier.GetIndex(eventSender)

        Try

            ' An emptied box is restored as Escape does; other text is committed as Enter does.
            txtIdentifier_KeyPress(txtIdentifier(Index), New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(If(txtIdentifier(Index).Text = "", 27, 13)))))

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    'Handle Key Insert in Numeric Boxes (TextBox)
    Private Sub NumericKeyHandler(ByRef oTextBox As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal lMin As Integer, ByVal lMax As Integer)
        Dim lValue As Integer

        Try

            With oTextBox
                ' Text is parsed only for Up and Down; other keys leave the box untouched.
                ' Non-numeric text makes Convert.ToInt32 throw, which ends in the message box.
                If e.KeyCode = System.Windows.Forms.Keys.Down Or e.KeyCode = System.Windows.Forms.Keys.Up Then lValue = Convert.ToInt32(.Text)
                ' Stepping wraps around. With the range 1000 to 65535 used by the UDP boxes, Down
                ' at 1000 gives 65535 and Up at 65535 gives 1000. A value outside the range jumps
                ' to lMax on Down and to lMin on Up.
                Select Case e.KeyCode
                    Case System.Windows.Forms.Keys.Down
                        'Decrease value if over minimum
                        If lValue > lMin And lValue <= lMax Then
                            .Text = (lValue - 1).ToString.Trim
                        Else
                            .Text = lMax.ToString.Trim
                        End If
                        .SelectAll()
                    Case System.Windows.Forms.Keys.Up
                        'Increase value if under maximum
                        If lValue < lMax And lValue >= lMin Then
                            .Text = (lValue + 1).ToString.Trim
                        Else
                            .Text = lMin.ToString.Trim
                        End If
                        .SelectAll()
                End Select
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub
    'Enable & Disable Baudrate option
    Private Sub ShowBaudrateOpt()
        Dim nEnabled As Boolean
        Dim nIndex As Short
        Try
            ' CBool of a CheckState is False only for Unchecked, so an indeterminate box counts as
            ' checked and disables the options.
            nEnabled = Not CBool(chkControlUnitBaudRate.CheckState)

            ' Online, the frame stays visible and only its option buttons are enabled or disabled;
            ' offline, the whole frame is shown or hidden instead.
            If bOnline Then
                fraBaudrateOpt.Visible = True
                For nIndex = 0 To optBaudrate.Count - 1
                    optBaudrate(nIndex).Enabled = nEnabled
                Next nIndex
            Else
                fraBaudrateOpt.Visible = nEnabled
            End If


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub lvwComPort_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwComPort.ItemCheck
        Dim w As Short
        Dim index As Short

        ' sCommPort is indexed from 1 while list items start at 0, hence the offset here and w - 1
        ' below.
        index = CShort(e.Index + 1)
        Try
            ' Checks made while bFormIsLoaded is False change neither sCommPort nor
            ' wCommPortCountLocal.
            If bFormIsLoaded Then
                If e.NewValue <> System.Windows.Forms.CheckState.Unchecked Then
                    sCommPort(index).bUsePort = True
                    wCommPortCountLocal = wCommPortCountLocal + 1
                    Me.lvwComPort.Items(e.Index).ForeColor = System.Drawing.SystemColors.WindowText
                Else
                    ' At least one port must stay in use: unchecking the last one resets the count
                    ' to 1 and forces NewValue back to Checked, so the check mark never
                    ' disappears.
                    If wCommPortCountLocal > 1 Then
                        sCommPort(index).bUsePort = False
                        Me.lvwComPort.Items(e.Index).ForeColor = System.Drawing.SystemColors.GrayText
                        wCommPortCountLocal = wCommPortCountLocal - 1
                        ' When the unchecked port was the selected one, the first port still in
                        ' use, scanned from index 1, becomes wPort and the focused item, and is
                        ' remembered in nItemSelected.
                        If Me.lvwComPort.Items(e.Index).Selected Then
                            For w = 1 To sCommPort.GetUpperBound(0)
                                If sCommPort(w).bUsePort Then
                                    wPort = sCommPort(w).wPortNumber
                                    Me.lvwComPort.FocusedItem = Me.lvwComPort.Items(w - 1)
                                    nItemSelected = Me.lvwComPort.FocusedItem
                                    Exit For
                                End If
                            Next w
                        End If
                    Else
                        wCommPortCountLocal = 1
                        Me.lvwComPort.Items(e.Index).ForeColor = System.Drawing.SystemColors.WindowText
                        e.NewValue = System.Windows.Forms.CheckState.Checked
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub lvwComPort_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwComPort.DoubleClick
        Try

            If bOnline Then
                bCommDoubleClick = True
                ' Double-click works as a shortcut for OK only while online, and bCommDoubleClick
                ' is set before cmdOk_Click runs.
                cmdOk_Click(cmdOk, New System.EventArgs())
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub lvwComPort_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwComPort.ItemSelectionChanged
        ' Selecting a port that is not in use does not change wPort; focus is moved back to the
        ' remembered nItemSelected and scrolled into view.
        If sCommPort(e.ItemIndex + 1).bUsePort Then
            wPort = sCommPort(e.ItemIndex + 1).wPortNumber
            nItemSelected = lvwComPort.FocusedItem
        Else
            lvwComPort.FocusedItem = nItemSelected
            If Not lvwComPort.FocusedItem Is Nothing Then lvwComPort.FocusedItem.EnsureVisible()
        End If

    End Sub

    Private Sub lvwComPort_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lvwComPort.MouseUp
        Try

            ' After a click, focus is put back on the remembered item, which differs from the
            ' clicked one when that port is unchecked.
            If Not nItemSelected Is Nothing Then lvwComPort.FocusedItem = nItemSelected

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub chkBitParamsInClearText_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBitParamsInClearText.CheckStateChanged
        Try

            If bFormIsLoaded Then
                If bOptionsActive Then
                    ' Work happens only when the box and bBitParamsInClearText disagree, so
                    ' setting the box to the stored value does nothing. Otherwise the new value is
                    ' copied to the dashboard global, the dashboard text is cleared and
                    ' SetBitParamsInClearText runs, under a wait cursor.
                    If Not ((chkBitParamsInClearText.CheckState = System.Windows.Forms.CheckState.Checked And bBitParamsInClearText) Or (chkBitParamsInClearText.CheckState = System.Windows.Forms.CheckState.Unchecked And Not bBitParamsInClearText)) Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        If chkBitParamsInClearText.CheckState = System.Windows.Forms.CheckState.Checked Then
                            bBitParamsInClearText = True
                        Else
                            bBitParamsInClearText = False
                        End If
                        WinDashboard.Dashboard.[Global].bBitParamsInClearText = bBitParamsInClearText
                        If Not frmDash Is Nothing Then frmDash.ClearText()
                        SetBitParamsInClearText()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub chkMenuBarBigIcon_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMenuBarBigIcon.CheckStateChanged
        Dim bLast As Boolean

        Try

            If bFormIsLoaded Then
                ' bLast keeps the old icon size, so the menu bar is rebuilt only on an actual
                ' change.
                bLast = bMenuBar24Or16

                If chkMenuBarBigIcon.CheckState = System.Windows.Forms.CheckState.Checked Then
                    bMenuBar24Or16 = True
                Else
                    bMenuBar24Or16 = False
                End If
                If bLast <> bMenuBar24Or16 Then
                    ' LockWindowUpdate on the main window suppresses its redrawing while the menu
                    ' bar is rebuilt; passing 0 releases the lock.
                    LockWindowUpdate(gfrmMain.Handle.ToInt32)
                    gfrmMain.InitMenuBar()
                    SetMenuBar()
                    gfrmMain.SetMenuBarOnOffline()
                    LockWindowUpdate(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub chkParamUnitAngloAmerican_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkParamUnitAngloAmerican.CheckedChanged
        Try
            If bFormIsLoaded Then
                If chkParamUnitAngloAmerican.CheckState = System.Windows.Forms.CheckState.Checked Then
                    bParamUnitAngloAmerican = True
                Else
                    bParamUnitAngloAmerican = False
                End If
                ' The unit choice reaches sParamClass before ChangeParamRangeAndUnit runs, so the
                ' range and unit are recalculated with the new setting.
                sParamClass.UnitAngloAmerican = bParamUnitAngloAmerican
                'Set the current Param range and unit
                ChangeParamRangeAndUnit(True, False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    'Enter Handling

    Private Sub txtUDPRemotePort_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nIndex As Short

        nIndex = txtUDPRemotePort.GetIndex(sender)
        Me.BeginInvoke(New Action(Sub() SelectAllText(txtUDPRemotePort(nIndex))))
        ' Tag receives the text present on entry, which Escape and an emptied box later restore.
        txtUDPRemotePort(nIndex).Tag = txtUDPRemotePort(nIndex).Text
    End Sub

    'Leave Handling
    Private Sub txtUDPRemotePort_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Key ESC causes restoring original value
        If CType(sender, TextBox).Text = "" Then
            ' The Escape and Enter character codes equal the Keys values 27 and 13. An empty box
            ' is therefore restored, and any other text is committed through the KeyPress handler.
            txtUDPRemotePort_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(Keys.Escape))))
        Else
            txtUDPRemotePort_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(Keys.Enter))))
        End If
    End Sub

    ' KeyDown Handling
    Private Sub txtUDPRemotePort_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim nIndex As Short
        nIndex = txtUDPRemotePort.GetIndex(sender)
        ' Up and Down step the port within 1000 to 65535, wrapping at either end.
        NumericKeyHandler(txtUDPRemotePort(nIndex), New System.Windows.Forms.KeyEventArgs(e.KeyData), 1000, 65535)
    End Sub
    'KeyPress Handling
    Private Sub txtUDPRemotePort_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Characters above 255 are swallowed here, before Convert.ToByte below converts the
        ' character.
        If AscW(e.KeyChar) > 255 Then
            e.Handled = True
            Exit Sub
        End If
        Dim KeyAscii As Short = Convert.ToByte(e.KeyChar)
        Dim Index As Short = txtUDPRemotePort.GetIndex(sender)
        Dim lNewValue As Integer

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            ' Text that is not an integer becomes 0. CheckValueLimit then gets the limits 1000 to
            ' 65535 and the previous value from Tag, and whatever lNewValue holds afterwards is
            ' shown and becomes the new Tag.
            If Not Int32.TryParse(txtUDPRemotePort(Index).Text, lNewValue) Then lNewValue = 0
            CheckValueLimit(lNewValue, 1000, 65535, Convert.ToInt32(txtUDPRemotePort(Index).Tag))
            txtUDPRemotePort(Index).Text = CStr(lNewValue)
            txtUDPRemotePort(Index).Tag = txtUDPRemotePort(Index).Text

        ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
            KeyAscii = 0
            txtUDPRemotePort(Index).Text = CStr(txtUDPRemotePort(Index).Tag)
            txtUDPRemotePort(Index).SelectAll()
        Else
            ' Digits are filtered by CheckKey with at most 5 characters, enough for 65535. Only a
            ' zero result has an effect here, marking the key handled; any other returned code is
            ' not written back to KeyChar.
            KeyAscii = CheckKey(KeyAscii, txtUDPRemotePort(Index).Text, CShort(txtUDPRemotePort(Index).SelectionLength), CShort(txtUDPRemotePort(Index).SelectionStart), Definitionen.eDataType.eNumber, 5)
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtUDPRemotePort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'If textbox is not empty, then enalbe OK button
        If txtUDPRemotePort(0).Text <> "" And txtUDPRemotePort(1).Text <> "" Then
            cmdOk.Enabled = True
        Else
            cmdOk.Enabled = False
        End If
    End Sub
    'Enter Handling
    Private Sub txtUDPLocalPort_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nIndex As Short

        nIndex = txtUDPLocalPort.GetIndex(sender)
        ' Unlike the remote port boxes, nothing is copied to Tag on entry, so Escape restores
        ' whatever Tag already held.
        Me.BeginInvoke(New Action(Sub() SelectAllText(txtUDPLocalPort(nIndex))))
    End Sub

    'Leave Handling
    Private Sub txtUDPLocalPort_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Key ESC causes restoring original value
        If CType(sender, TextBox).Text = "" Then
            txtUDPLocalPort_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(Keys.Escape))))
        Else
            txtUDPLocalPort_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(CChar(Chr(Keys.Enter))))
        End If
    End Sub
    ' KeyDown Handling
    Private Sub txtUDPLocalPort_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim nIndex As Short
        nIndex = txtUDPLocalPort.GetIndex(sender)
        NumericKeyHandler(txtUDPLocalPort(nIndex), New System.Windows.Forms.KeyEventArgs(e.KeyData), 1000, 65535)
    End Sub

    ''' <summary>
    ''' Digits only; Enter (and leaving the box) takes the delay into wDelay, which OK stores as
    ''' wDelayTime. Text that is no number shows the last value again.
    ''' </summary>
    Private Sub txtDelay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDelay.KeyPress
        If NumericKeyPress(txtDelay, eventArgs, False, False) Then
            ' Text above Short.MaxValue, e.g. "40000", is not taken either, so the box shows the
            ' previous wDelay again.
            If IsNumeric(txtDelay.Text) AndAlso Val(txtDelay.Text) <= Short.MaxValue Then
                wDelay = CShort(Val(txtDelay.Text))
            End If
            txtDelay.Text = wDelay.ToString
            txtDelay.SelectAll()
        End If
    End Sub

    Private Sub txtGraphDelay_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGraphDelay.KeyPress
        ' The same commit rule as txtDelay applies for wGraphDelay: a number up to 32767 is taken,
        ' and anything else shows the previous value again.
        If NumericKeyPress(txtGraphDelay, eventArgs, False, False) Then
            If IsNumeric(txtGraphDelay.Text) AndAlso Val(txtGraphDelay.Text) <= Short.MaxValue Then
                wGraphDelay = CShort(Val(txtGraphDelay.Text))
            End If
            txtGraphDelay.Text = wGraphDelay.ToString
            txtGraphDelay.SelectAll()
        End If
    End Sub

End Class
