' Handles the main window's menu commands and the parameter number and value input line.
' SetLanguageText re-applies fonts after a language change and marks the error list for a rebuild.
' The number box's key handler is the centre of the input line: Escape, arrows, Tab and focus loss
' all feed back into its Enter branch, which hands the chosen number to SetParamInInputLine. Most
' menu handlers open a modal dialog or a single MDI child kept in a global variable and guarded by
' a matching "active" flag, which is read here but set elsewhere. When the flag is false a new
' instance replaces the global; when it is true the existing window is restored or brought
' forward.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '#Region "Globale Declarations"

    'Methods _____________________________________________________________________

    ''' <summary>
    ''' Refresh all language-confom texts after change of language
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    ''' <change date="26.04.2011">Was not updating for language change</change>
    Public Overridable Sub SetLanguageText()
        Try
            ' Fonts are re-applied first so that the font reads below see the settings for the new
            ' language.
            SetFormFont(Me, "")

            ' Both status labels are forced to bold whatever the form's own weight is, while
            ' italic, underline and strikeout are copied from the form font.
            Dim fontstyle As FontStyle = GetFontStyle(True, Me.Font.Italic, Me.Font.Underline, Me.Font.Strikeout)
            Dim localfont As New Drawing.Font(Me.Font.Name, Me.Font.Size, fontstyle)

            'If rem on 3.8.05 another font for status colums 
            'If the font is very big then lblerror or lblonline are not so big
            gfrmMain.lblError.Font = localfont
            gfrmMain.lblOnline.Font = localfont

            ' The online label then gets its own font two units larger than the form font, for
            ' example 9 becomes 11. The constructor's default unit is the point, and this replaces
            ' the font assigned to the label just above.
            localfont = New Drawing.Font(Me.Font.Name, Me.Font.Size + 2, fontstyle)
            gfrmMain.lblOnline.Font = localfont

            fontstyle = GetFontStyle(Me.Font.Bold, Me.Font.Italic, Me.Font.Underline, Me.Font.Strikeout)
            ' The menu uses the form font's own bold setting rather than forced bold, and takes
            ' its character set from the desktop font settings so translated menu texts draw with
            ' the right glyphs.
            localfont = New Drawing.Font(Me.Font.Name, Me.Font.Size, fontstyle, Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
            mnuMain.Font = localfont
            ' Refresh makes the menu repaint with the new font straight away.
            mnuMain.Refresh()

            'In case of Language-selection we have to clear the errorlist for refresh(the window is cleared in routine NewError by settingg bNewError cause of lanaguage-change )
            If bOnline And (wErrorCount > 0) Then
                ' Both flags are changed only while online with at least one error, so an offline
                ' form or an empty error list is left alone.
                lOldErrorIndex = -1
                bNewError = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub



    ''' <summary>
    ''' If Value is changed 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtParaValue_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtParaValue.LostFocus
        Try
            ' The flag is set before the simulated Enter runs, so it is already set when
            ' txtParaValue_KeyDown handles the commit.
            bParamInInputLineLostFocus = True
            ' Leaving the value box commits its text through the same Enter path a key press would
            ' take.
            txtParaValue_KeyDown(sender, New KeyEventArgs(Keys.Enter))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all three input boxes; the sender tells which box gained focus.
    ''' </summary>
    Private Sub txtParaNummer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtParaValue.Enter, txtParaName.Enter, txtParaNummer.Enter
        'Select all Text on enter
        Dim oSelectTarget As New Func()
        ' The target box is stored in a small helper object because the deferred call below takes
        ' no arguments.
        oSelectTarget.txt = CType(sender, TextBox)

        If oSelectTarget.txt.Equals(txtParaNummer) Then
            ' The number box accepts only as many characters as the highest number has digits;
            ' with a highest number of 4500 the limit is 4.
            txtParaNummer.MaxLength = lAktMaxNumber.ToString.Length
        End If

        If oSelectTarget.txt.Equals(txtParaValue) Then
            ' The limit is set only for a valid selection, because no value length can be looked
            ' up for number 0.
            If lSelectedNumber > 0 Then 'if lselectedNumber >0 the number is correct otherwise the MaxLength is breaking
                txtParaValue.MaxLength = GetMaxLengthParameterValue(lSelectedNumber)
            End If
        End If

        Dim d = New System.Action(AddressOf oSelectTarget.SItem)
        ' BeginInvoke posts the SelectAll to the message queue, so it runs after the focus change
        ' (and any mouse click that placed the caret) is done and the whole text stays selected.
        BeginInvoke(d)
    End Sub

    Private Sub txtParaNummer_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtParaNummer.LostFocus
        ' Leaving the number box commits the typed number just like pressing Enter.
        txtParaNummer_KeyDown(sender, New KeyEventArgs(Keys.Enter))
    End Sub


    ''' <summary>
    ''' Other keys call this handler again with a made-up Enter event, so the Enter branch is the
    ''' only place a number is accepted and passed to SetParamInInputLine.
    ''' </summary>
    Public Sub txtParaNummer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) _
        Handles txtParaNummer.KeyDown

        Select Case e.KeyCode
            Case Keys.F1, Keys.F9
                GlobalKeyHandler(e, Me)

            Case Keys.Escape
                ' Escape throws away the typed text and shows the last accepted number again.
                txtParaNummer.Text = CStr(lSelectedNumber)
                txtParaNummer.SelectAll()

            Case Keys.Enter
                ' SuppressKeyPress also stops the key from reaching the text box, so no character
                ' or beep results from a real or simulated Enter.
                e.SuppressKeyPress = True 'Prevent Popup-Sound (Ding)

                Dim lSelNumber As Integer

                ' "And" evaluates both tests, and IsNumeric alone already rejects an empty string;
                ' text such as "abc" leads to the revert branch below.
                If txtParaNummer.Text <> "" And IsNumeric(txtParaNummer.Text) Then
                    lSelNumber = CInt(txtParaNummer.Text)
                    If lSelNumber > 0 Then
                        ' The search starts one below the typed value with the same direction
                        ' flags the Up key uses, so typing 250 searches from 249 upward.
                        lSelectedNumber = SearchNextNumber(lSelNumber - 1, True, True, 1)
                    Else
                        ' Zero or a negative number clears the selection instead of searching.
                        lSelectedNumber = 0
                    End If

                    SetParamInInputLine(lSelectedNumber)
                Else
                    ' Invalid text is replaced by the last accepted number, and a selection of 0
                    ' is shown as an empty box.
                    If lSelectedNumber = 0 Then
                        txtParaNummer.Text = ""
                    Else
                        txtParaNummer.Text = CStr(lSelectedNumber)
                    End If
                End If
                ' Selecting all lets the next typed number replace the current one.
                txtParaNummer.SelectAll()


            Case Keys.Up
                If e.Control = True Then
                    ' Ctrl+Up jumps to the next hundred. Integer division drops the last two
                    ' digits, so 1234 gives 12 * 100 + 100 - 1 = 1299, and the search then
                    ' continues upward from there.
                    lSelectedNumber = (lSelectedNumber \ 100) * 100 + 100 - 1
                End If
                ' The search runs from the current (or rounded) number upward, then the result is
                ' written to the box and committed through the Enter branch.
                lSelectedNumber = SearchNextNumber(lSelectedNumber, True, True, 1)
                txtParaNummer.Text = CStr(lSelectedNumber)
                ' Handled keeps the text box from also moving the caret for the arrow key.
                e.Handled = True
                txtParaNummer_KeyDown(sender, New KeyEventArgs(Keys.Enter))


            Case Keys.Down
                If e.Control = True Then
                    ' Ctrl+Down rounds down to the hundred below and adds one before the downward
                    ' search; 1234 gives 12 * 100 - 100 + 1 = 1101.
                    lSelectedNumber = (lSelectedNumber \ 100) * 100 - 100 + 1
                End If
                ' The False argument is the only difference from the Up case and makes the search
                ' run downward.
                lSelectedNumber = SearchNextNumber(lSelectedNumber, False, True, 1)

                txtParaNummer.Text = CStr(lSelectedNumber)
                e.Handled = True
                txtParaNummer_KeyDown(sender, New KeyEventArgs(Keys.Enter))


            Case Keys.Tab
                ' Tab first commits the typed number, so the value box that gets focus next
                ' belongs to the newly chosen number.
                txtParaNummer_KeyDown(sender, New KeyEventArgs(Keys.Enter))

                ' Focus moves only to a value box the user can reach; otherwise focus stays where
                ' it is.
                If txtParaValue.Enabled And txtParaValue.Visible Then txtParaValue.Focus()
                ' Suppressing the key keeps the form's own Tab handling from moving focus again.
                e.SuppressKeyPress = True
                e.Handled = True

            Case Else
                ' All other keys, F1 and F9 included, go to the shared global key handler.
                GlobalKeyHandler(e, Me)

        End Select

    End Sub

    ''' <summary>
    ''' Check version and show distinct error message if sth. wrong 
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------
    ''' <change>
    ''' 	<date>11.02.2009</date>
    ''' <description>Functions with errormessages from englisch to deutsch </description>
    ''' </change>

    Private Sub ShowAccessInfo()
        ' ShowAccessInfo picks one message to explain why a menu is not available.
        Dim ErrMsg As String

        ' A version problem is reported only when the version has been checked and the allowed
        ' code is not -1; any other state gets the general message in the Else branch.
        If bVersionChecked And wVersionAllowed <> -1 Then
            'VersionButOrProgramType or CustomerNotAllowed
            If sProperties.eProcessor = eProcTypes.eUnknown Then
                ' The "xxx" placeholder in the language text gets the hardware type number and
                ' "yyy" gets the program name.
                ErrMsg = Replace(Replace(sLanguage(1163), "xxx", CStr(sVersion.lHardwareTyp)), "yyy", "FenneVik")
                NORROLIXMsgBox(ErrMsg, 48, sLanguage(477), -1)
            Else
                ' An allowed code of 1 means the board type itself is wrong; any other code leads
                ' to the customer list below.
                If wVersionAllowed = 1 Then
                    'Wrong Boardtype used!
                    NORROLIXMsgBox(sLanguage(338).Replace("xxx", sProperties.sSystemName), 48, sLanguage(477), -1)
                Else
                    'Customer not allowed
                    Dim bMasked As Boolean = False
                    ' The customer in slot 0 is always listed.
                    ErrMsg = GetCustomerMaskInfo(GetCustomer(wDongleAccessMode, 0), GetCustomerMask(wDongleAccessMode, 0))
                    ' Slots 1 and 2 are added only while bit &H80 of their mask is clear; a mask
                    ' of &H85 sets that bit and leaves the slot out, while &H05 adds it after a
                    ' comma.
                    If (GetCustomerMask(wDongleAccessMode, 1) And &H80) = 0 Then
                        ErrMsg &= ", " & GetCustomerMaskInfo(GetCustomer(wDongleAccessMode, 1), GetCustomerMask(wDongleAccessMode, 1))
                    End If

                    If (GetCustomerMask(wDongleAccessMode, 2) And &H80) = 0 Then
                        ErrMsg &= ", " & GetCustomerMaskInfo(GetCustomer(wDongleAccessMode, 2), GetCustomerMask(wDongleAccessMode, 2))
                    End If

                    ErrMsg = ErrMsg & vbCrLf & sLanguage(338).Replace("xxx", sProperties.sSystemName & " " & sProperties.sSoftwareVersionName) 'Wrong Boardtype used!
                    ' The "xxx " placeholder with its trailing space is removed from the heading
                    ' text before the customer list is appended.
                    NORROLIXMsgBox(sLanguage(478).Replace("xxx ", "") & " " & ErrMsg, 48, sLanguage(477), -1)
                End If

            End If
        Else
            'Kein Menü vorhanden  
            If CustomerMessageFile = "FenneVik" Then
                ' This customer message file also gets a second line of text under the general
                ' message.
                NORROLIXMsgBox(sLanguage(2) & vbCrLf & sLanguage(1653), 48, sLanguage(1), -1)
            Else
                NORROLIXMsgBox(sLanguage(2), 48, sLanguage(1), -1)
            End If

        End If

    End Sub
#Region "MenuItemFunctions"
    ''' <summary>
    ''' Routes the click event of all Drop down items in the MenuItemAdjustment to the buttonClick event of the toolDescipt  item
    ''' </summary>
    ''' <change date="10.11.2010">Only valid for ToolStripDropDownItem</change>
    ''' 
    Private Sub MenuItemDropDownItems_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' CType throws if the sender is not a drop-down item, so only drop-down items may be wired
        ' to this handler.
        Dim senderPItm As ToolStripDropDownItem = CType(sender, ToolStripDropDownItem)
        ' The item is matched by Name, so the sender and its counterpart in MenuItemAdjustment
        ' must have the same Name; IndexOfKey returns -1 when none matches.
        Dim i As Integer = MenuItemAdjustment.DropDownItems.IndexOfKey(senderPItm.Name)

        If i >= 0 Then 'Index found
            ' Items that are not Available are skipped, so a hidden command cannot be run through
            ' this route.
            If MenuItemAdjustment.DropDownItems.Item(i).Available Then MenuItemAdjustment.DropDownItems.Item(i).PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Usage : SetToolStripItems(Me.mnuMain.Items)
    ''' to take the automatically generated menuitems in the form and add the Menu item capabilities
    ''' i.e. if not available the item will be disabled
    ''' </summary>
    ''' <param name="dropDownItems"></param>
    ''' 
    Private Sub SetToolStripItems(ByVal dropDownItems As ToolStripItemCollection)

        ' Any exception while walking the menu tree ends the walk and shows its message; items
        ' already visited keep their state.
        Try
            ' For each item in the collection
            For Each item As Object In dropDownItems

                ' Covert the collection to a menu item
                Dim menuItem As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)

                ' If the collection has a submenu, recurse
                If menuItem IsNot Nothing Then
                    ' Only leaf items are changed; a parent item keeps its Enabled state and its
                    ' children are handled by the recursive call.
                    If menuItem.HasDropDownItems Then
                        ' Recursion goes as deep as the submenus do; separators and other items
                        ' that are not menu items are skipped by the TryCast above.
                        SetToolStripItems(menuItem.DropDownItems)
                    Else
                        'Disable if not available
                        If (Not menuItem.Available) Then menuItem.Enabled = False
                    End If

                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SetToolStripItems", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub MenuItemInitEMR_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemInitEMR.Click
        Dim frmdlg As New frmInitEMR
        ' The dialog opens modally, so the main form waits until it is closed.
        ShowModalWindow(frmdlg)
    End Sub

    Private Sub MenuItemSerialNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemSerialNumber.Click

        Dim frmdlg As New frmSerialNumber
        ShowModalWindow(frmdlg)


    End Sub

    Private Sub MenuItemVCPAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemVCPAdjust.Click
        Dim frmdlg As New frmVCPAdjust
        ShowModalWindow(frmdlg)
    End Sub

    Private Sub MenuItemSetDisplayLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemSetDisplayLevel.Click
        ' All display-level handling happens in SetDisplayLevel.
        SetDisplayLevel()
    End Sub

    Private Sub MenuItemHardwareIdent_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemHardwareIdent.Click

        ' The menu item does different things depending on the connected system's name and
        ' configuration flags; the EEPROM reset is offered only when clearing operating data is
        ' allowed.
        If sProperties.bClearOperatingData And sProperties.sSystemName = "Helenos" Then
            If NORROLIXMsgBox(sLanguage(728), 36, sProperties.sSystemName, -1) = vbYes Then 'UT (Ohne Spannung!)
                ' The wait cursor shows while the EEPROM initialisation runs and is reset after it
                ' returns.
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                rc = CommInitializeEEPROM()
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ' A return code of 0 counts as success; any other value shows the failure message.
                If rc = 0 Then
                    NORROLIXMsgBox(sLanguage(729), 48, sProperties.sSystemName, -1)
                Else
                    NORROLIXMsgBox(sLanguage(730), 48, sProperties.sSystemName, -1)
                End If
            End If
        Else
            ' Same confirm, initialise and report steps as above, with a different set of message
            ' texts for this system.
            If sProperties.bClearOperatingData And sProperties.sSystemName = "Theseus" Then
                If NORROLIXMsgBox(sLanguage(776), 36, sProperties.sSystemName, -1) = vbYes Then 'UT (Ohne Spannung!)
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    rc = CommInitializeEEPROM()
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    If rc = 0 Then
                        NORROLIXMsgBox(sLanguage(775), 48, sProperties.sSystemName, -1)
                    Else
                        NORROLIXMsgBox(sLanguage(774), 48, sProperties.sSystemName, -1)
                    End If
                End If
            Else
                ' Both bootloader names open the unit configuration only when unit configuration
                ' is enabled.
                If (sProperties.sSystemName = "Bootloader Helenos" Or sProperties.sSystemName = "Bootloader Dardanos (MVC 01)") And sProperties.bUnitConfig Then
                    ' The dialog opens only if the unit configuration can be initialised;
                    ' otherwise a message is shown and nothing opens.
                    If GetUnitConfigInit() Then
                        Dim frmdlg As New frmUnitConfiguration
                        ShowModalWindow(frmdlg)
                    Else
                        NORROLIXMsgBox(sLanguage(608), 48, "FenneVik", -1)
                    End If
                Else
                    ' Every other system opens the hardware identification dialog.
                    Dim frmdlg As New frmHardwareIdentification
                    ShowModalWindow(frmdlg)
                End If
            End If
        End If



    End Sub

    Private Sub MenuItemCylinderClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCylinderClass.Click
        If Not bCylinderClassActive Then
            ' A new instance replaces whatever the global holds whenever the active flag is false.
            gfrmCylinderClass = New frmCylinderClass
            gfrmCylinderClass.MdiParent = Me
            ShowForm(gfrmCylinderClass)
            ' A form that ends up disabled after showing is closed at once and the user gets a
            ' message, so a disabled window never stays open.
            If Not gfrmCylinderClass.Enabled Then
                gfrmCylinderClass.Close()
                NORROLIXMsgBox(sLanguage(749), 48, sLanguage(727), -1)
            End If
            Exit Sub
        End If

        ' If this form is already the active child nothing changes; otherwise a minimised window
        ' is restored and a normal one is brought forward.
        If GetActivChildForm <> eChildForm.CylinderClass Then
            If gfrmCylinderClass.WindowState = FormWindowState.Minimized Then
                gfrmCylinderClass.WindowState = FormWindowState.Normal
            Else
                gfrmCylinderClass.Activate()
            End If
        End If
    End Sub


    Private Sub MenuItemBitColl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBitColl.Click

        If Not bBitCollConfigActive Then
            gfrmConfigBitCollection = New frmConfigBitCollection
            ' The form object is created before the check, but it is attached and shown only when
            ' CheckBitCollAssign succeeds.
            If CheckBitCollAssign() Then
                gfrmConfigBitCollection.MdiParent = Me
                ShowForm(gfrmConfigBitCollection)
            Else
                NORROLIXMsgBox(sLanguage(608) & vbCrLf & sLanguage(780), 48, sLanguage(908), -1)
            End If

            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.ConfigBitColl Then
            If gfrmConfigBitCollection.WindowState = FormWindowState.Minimized Then
                gfrmConfigBitCollection.WindowState = FormWindowState.Normal
            Else
                gfrmConfigBitCollection.Activate()
            End If
        End If

    End Sub


    Private Sub MenuItemEngineConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEngineConfig.Click
        If Not bEngineConfigActiv Then
            gfrmEngineConfig = New frmEngineConfig
            ' Here a disabled form is simply not shown, with no message to the user.
            If gfrmEngineConfig.Enabled Then
                gfrmEngineConfig.MdiParent = Me
                ShowForm(gfrmEngineConfig)
            End If
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.EngineConfig Then
            If gfrmEngineConfig.WindowState = FormWindowState.Minimized Then
                gfrmEngineConfig.WindowState = FormWindowState.Normal
            Else
                gfrmEngineConfig.Activate()
            End If
        End If

    End Sub

    Private Sub MenuItemConfigInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemConfigInputs.Click
        Try
            If Not bInputsConfigActive Then
                ' With no inputs (count 0 or less) no form is created and only a message appears.
                If GetInputNumber() <= 0 Then

                    NORROLIXMsgBox(sLanguage(1556), 48, sLanguage(1129), -1)
                Else
                    gfrmConfigInputs = New frmConfigInputs
                    gfrmConfigInputs.MdiParent = Me
                    ShowForm(gfrmConfigInputs)
                End If

                Exit Sub
            End If

            If GetActivChildForm <> eChildForm.ConfigInputs Then
                If gfrmConfigInputs.WindowState = FormWindowState.Minimized Then
                    gfrmConfigInputs.WindowState = FormWindowState.Normal
                Else
                    gfrmConfigInputs.Activate()
                End If
            End If
        Catch ex As Exception
            ' Any failure while opening or activating the inputs window is shown as the full
            ' exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub MenuItemCANopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MenuItemCANopen.Click

        If Not bCanOpenActive Then
            gfrmConfigCANopen = New frmConfigCANopen

            ' The form checks its own node number configuration before it is attached to the main
            ' window.
            If gfrmConfigCANopen.IsConfigForNodeNumberCorrect Then
                gfrmConfigCANopen.MdiParent = Me
                ShowForm(gfrmConfigCANopen)
            Else
                NORROLIXMsgBox(sLanguage(1036), 48, sLanguage(1232), -1)
            End If
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.ConfigCanOpen Then
            If gfrmConfigCANopen.WindowState = FormWindowState.Minimized Then
                gfrmConfigCANopen.WindowState = FormWindowState.Normal
            Else
                gfrmConfigCANopen.Activate()
            End If
        End If
    End Sub


    Private Sub MenuItemHZMCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHZMCAN.Click
        If Not bNORROLIXCanActive Then
            gfrmConfigHZMCAN = New frmConfigHZMCAN
            gfrmConfigHZMCAN.MdiParent = Me
            ShowForm(gfrmConfigHZMCAN)
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.ConfigNORROLIXCan Then
            If gfrmConfigHZMCAN.WindowState = FormWindowState.Minimized Then
                gfrmConfigHZMCAN.WindowState = FormWindowState.Normal
            Else
                gfrmConfigHZMCAN.Activate()
            End If
        End If

    End Sub

    Private Sub MenuItemSensorMonitoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MenuItemSensorMonitoring.Click

        ' The window opens or comes forward only if at least one monitored sensor number exists; a
        ' missing or empty collection gives a message instead.
        If oSensorMonitorNumber IsNot Nothing AndAlso oSensorMonitorNumber.Count > 0 Then
            If Not bSensorMonitoringActive Then
                gfrmSensorMonitoring = New frmSensorMonitoring
                gfrmSensorMonitoring.MdiParent = Me
                ShowForm(gfrmSensorMonitoring)

            Else

                If GetActivChildForm <> eChildForm.SensorMonitoring Then
                    If gfrmSensorMonitoring.WindowState = FormWindowState.Minimized Then
                        gfrmSensorMonitoring.WindowState = FormWindowState.Normal
                    Else
                        ' Unlike the handlers above, this one uses Focus instead of Activate to
                        ' bring the window forward.
                        gfrmSensorMonitoring.Focus()
                    End If
                End If
            End If
        Else
            NORROLIXMsgBox(sLanguage(1867), 48, "FenneVik", -1)
        End If

    End Sub
    Private Sub MenuItemOmdSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOmdSensor.Click
        If Not bOmdSensorMemoryActive Then
            gfrmOmdSensorMemory = New frmOmdSensorMemory
            gfrmOmdSensorMemory.MdiParent = Me
            ShowForm(gfrmOmdSensorMemory)
            ' Exit Sub keeps the restore step below from running on the window that was just
            ' created.
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.OmdSensor Then
            If gfrmOmdSensorMemory.WindowState = FormWindowState.Minimized Then
                gfrmOmdSensorMemory.WindowState = FormWindowState.Normal
            Else
                gfrmOmdSensorMemory.Focus()
            End If
        End If
    End Sub

    Private Sub MenuItemRefOrWorPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MenuItemRefOrWorPage.Click

        ' All switching happens in SwitchRefOrWorkPage.
        SwitchRefOrWorkPage()
    End Sub
    ''' <summary>
    ''' Switch to the CurrentErrors-Form
    ''' </summary>
    Private Sub MenuItemCurrentErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCurrentErrors.Click
        ShowCurrentErrors()
    End Sub

    ''' <summary>
    ''' Public so that other code can open the current errors window the same way the menu does.
    ''' </summary>
    Public Sub ShowCurrentErrors()
        If Not bCurrentErrorsActive Then
            gfrmCurrentErrors = New frmCurrentErrors
            gfrmCurrentErrors.MdiParent = Me
            ShowForm(gfrmCurrentErrors)
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.CurrentErrors Then
            If gfrmCurrentErrors.WindowState = FormWindowState.Minimized Then
                gfrmCurrentErrors.WindowState = FormWindowState.Normal
            Else
                gfrmCurrentErrors.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Switch to the StoredErrors-Form
    ''' </summary>
    Public Sub MenuItemStoredErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStoredErrors.Click
        ' Same open-or-bring-forward pattern as for the current errors window.
        If Not bStoredErrorsActive Then
            gfrmStoredErrors = New frmStoredErrors()
            gfrmStoredErrors.MdiParent = Me
            ShowForm(gfrmStoredErrors)
            Exit Sub
        End If

        If GetActivChildForm <> eChildForm.StoredErrors Then
            If gfrmStoredErrors.WindowState = FormWindowState.Minimized Then
                gfrmStoredErrors.WindowState = FormWindowState.Normal
            Else
                gfrmStoredErrors.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bestätige (Lösche) den in der Error liste gezeigte Fehler
    ''' </summary>
    Private Sub MenuItemClearError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemClearError.Click
        ' ClearError acknowledges the error, while the next handler erases it from the error
        ' memory.
        ClearError()
    End Sub

    ''' <summary>
    ''' Delete error in error memory
    ''' </summary>
    Private Sub MenuItemEraseError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEraseError.Click
        EraseError()
    End Sub

    Private Sub MenuItemParametrizing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemParametrizing.Click
        ' The menu item acts as a toggle: its check mark follows whether the window is open or
        ' closed.
        If bParametrizingActive Then
            gfrmParametrizing.Close()
            MenuItemParametrizing.Checked = False
        Else
            gfrmParametrizing = New frmParametrizing
            gfrmParametrizing.MdiParent = Me
            ShowForm(gfrmParametrizing)
            MenuItemParametrizing.Checked = True
        End If
    End Sub

    Public Overridable Sub MenuItemLoadParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLoadParam.Click
        ' Parameter loading is done in ParamValuesLoad; the three flags pick the loading mode.
        ParamValuesLoad(True, False, False)
    End Sub

    Public Overridable Sub MenuItemSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveAll.Click
        ' The save mode decides whether all parameters or only the selection are saved.
        ParamSave(eSaveModes.eSaveAll, False)
    End Sub


    Public Overridable Sub MenuItemSaveSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveSelection.Click
        ParamSave(eSaveModes.eSaveSelection, False)
    End Sub


    Private Sub MenuItemSaveTestSW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MenuItemSaveTestSW.Click

        ' The dialog returns its result in the global wGlobalReturnValue.
        Dim frmdlg As New frmGetDestSoftwareVersion
        ShowModalWindow(frmdlg)
        ' The test software save runs only when the dialog left -1 in the global return value.
        If wGlobalReturnValue = -1 Then
            ParamSave(eSaveModes.eSaveTestSW, False)
        End If

    End Sub

    Private Sub MenuItemLoadConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLoadConfig.Click
        ConfigLoadMenu()
    End Sub

    Private Sub MenuItemSaveConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveConfig.Click
        ConfigSaveMenu()
        ' After saving the configuration, GetCustomerTree(True) is called so the customer tree
        ' matches the saved data.
        GetCustomerTree(True)
    End Sub

    ''' <summary>
    ''' Dlg to print out paramameter values
    ''' </summary>
    Private Sub MenuItemPrintParam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MenuItemPrintParam.Click

        Dim frmdlg As New frmPrintParams
        ' Printing is handled inside the modal dialog.
        ShowModalWindow(frmdlg)

    End Sub


    Public Overridable Sub MenuItemLoadProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLoadProg.Click
        DownloadProgram(eProgrammTypes.ePlcProgram, True) 'Ask for file because defined filename is wrong
    End Sub

    Private Sub MenuItemLoadUserProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles MenuItemLoadUserProg.Click

        ' Same download path as the PLC program, but for the user program type and again asking
        ' for the file.
        DownloadProgram(eProgrammTypes.eUserProgram, True)
    End Sub
    ''' <summary>
    ''' Ask whether to delete the program in GOV
    ''' </summary>
    Public Overridable Sub MenuItemEraseProgInGov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEraseProgInGov.Click

        ' DefaultButton2 makes No the default, so pressing Enter in the dialog does not erase the
        ' program.
        If NORROLIXMsgBox(sLanguage(1056), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Exclamation, sLanguage(1046), -1) = vbYes Then
            EraseProgrammInGov()
        End If
    End Sub
    ''' <summary>
    ''' Unload the mainform
    ''' </summary>
    Private Sub MenuItemUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemUnload.Click
        ' Closing the main form goes through the normal form closing events.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sichtbarmachen des grafischen Auswerte-Tools
    ''' </summary>
    Private Sub MenuItemGrafikT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGrafikT.Click
        ' Returns early when the item is hidden or disabled, so a call that does not come from a
        ' visible, enabled menu item does nothing.
        If (Not MenuItemGrafikT.Available Or Not MenuItemGrafikT.Enabled) Then Return

        If Not bGrafikTActive Then

            gfrmGraphT = New frmGraphT


            ' In command mode Show followed by Hide creates the window and its handle without
            ' leaving it visible or attaching it to the main window.
            If bInCommandMode Then
                gfrmGraphT.Show()
                gfrmGraphT.Hide()
            Else
                gfrmGraphT.MdiParent = Me

                ShowForm(gfrmGraphT)
            End If

            Exit Sub
        End If

        ' A minimised window is only restored; the focus and start steps below run on the next
        ' call.
        If gfrmGraphT.WindowState = FormWindowState.Minimized Then
            gfrmGraphT.WindowState = FormWindowState.Normal
        Else
            ' Only a window hosted inside the main window has a Parent (the MDI client area); a
            ' free window is checked against the form that is active.
            If (gfrmGraphT.Parent IsNot Nothing) Then
                If GetActivChildForm <> eChildForm.GraphT Then
                    gfrmMain.Focus() 'Trigger deactivate - to close grid
                    gfrmGraphT.Focus()
                End If


            Else
                'Form not displayed in MainScreeen
                If Form.ActiveForm IsNot gfrmGraphT Then
                    gfrmMain.Focus() 'Trigger deactivate - to close grid
                    gfrmGraphT.Focus()

                End If
            End If

            ' Online or during recorder playback, the window's start button is pressed so it
            ' begins showing data right away.
            If bOnline Or bRecorderAnimation Then 'Handle CylinderAdjust-Form
                gfrmGraphT.cmdStart.PerformClick()
            End If
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Holds the text box for the deferred select-all, because System.Action takes no arguments.
    ''' </summary>
    Private Class Func
        Public txt As TextBox
        Public Sub SItem()
            ' Runs on the UI thread through BeginInvoke, after the focus change that queued it.
            txt.SelectAll()
        End Sub
    End Class

End Class
