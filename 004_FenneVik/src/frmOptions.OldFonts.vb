' Event handlers for the options dialog: they check the UDP port boxes, enable OK, point help at
' the selected tab, and switch column headers, the timeout and grid filter rows. They also restore
' the desktop and parameter fonts from the registry. Most handlers act only once bFormIsLoaded is
' set, so the values put into controls while the form loads cause no side effects. Changes go
' straight into shared globals and registry keys rather than waiting for OK. After a font is
' restored, the open list and configuration forms are refreshed so that they pick it up.
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

	'bNewFont is TRUE when font is changed

    Private Sub txtUDPLocalPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Characters above code 255 are ignored, so only single-byte
        ' keys get through.
        If AscW(e.KeyChar) > 255 Then
            e.Handled = True
            Exit Sub
        End If
        ' Convert.ToByte would throw for codes above 255, which is why the earlier check must stay
        ' ahead of this conversion.
        Dim KeyAscii As Short = Convert.ToByte(e.KeyChar)
        ' txtUDPLocalPort is a control array, and this index picks out the box that raised the
        ' event.
        Dim Index As Short = txtUDPLocalPort.GetIndex(sender)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            ' Setting KeyAscii to 0 makes the handler mark the Enter key as handled at the end, so
            ' it never reaches the box.
            KeyAscii = 0
            Dim lValue As Integer = 0
            ' If parsing fails, lValue stays 0. That skips the limit check, and the box then shows
            ' "0".
            Integer.TryParse(txtUDPLocalPort(Index).Text, lValue)
            'check if the entered value is more then max.allowed
            If lValue <> 0 Then CheckValueLimit(lValue, 1000, 65535, Convert.ToInt32(txtUDPLocalPort(Index).Tag))
            txtUDPLocalPort(Index).Text = lValue
        Else
            ' Other keys go through CheckKey as a number of at most 5 digits. A returned 0 means
            ' the key is rejected.
            KeyAscii = CheckKey(KeyAscii, txtUDPLocalPort(Index).Text, CShort(txtUDPLocalPort(Index).SelectionLength), CShort(txtUDPLocalPort(Index).SelectionStart), eDataType.eNumber, 5)
        End If

        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtUDPLocalPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' OK stays disabled while either port box is empty. Both boxes 0 and 1 must exist.
        If txtUDPLocalPort(0).Text <> "" And txtUDPLocalPort(1).Text <> "" Then
            cmdOk.Enabled = True
        Else
            cmdOk.Enabled = False
        End If
    End Sub

    Private Sub tabOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabOptions.SelectedIndexChanged
        If Not tabOptions.SelectedTab Is Nothing Then
            ' The selected tab's help keyword and navigator are copied to the form, so F1 opens
            ' the topic for the page being shown.
            HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabOptions.SelectedTab))
            HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabOptions.SelectedTab))
        End If
    End Sub

    Private Sub chkColumnHeaders_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkColumnHeaders.CheckStateChanged
        Try
            ' Without this guard, setting the checkbox during loading would already rebuild the
            ' list headers.
            If bFormIsLoaded = True Then
                If chkColumnHeaders.CheckState = System.Windows.Forms.CheckState.Checked Then
                    SetListColumnHeaders(True)
                Else
                    SetListColumnHeaders(False)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTimeOut_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeOut.ValueChanged
        If bFormIsLoaded = True Then
            ' The timeout takes effect at once, even if the dialog is later cancelled.
            fGlobalTimeout = Convert.ToDouble(txtTimeOut.Value)
        End If
    End Sub

    '*************************************************************************
    '   Sub       : SetOldDesktopFont
    '
    '   Purpose   : Get old/original desktop font from registry
    '
    '*************************************************************************
    Private Sub SetOldDesktopFont()
        Dim sRegPath As String

        sRegPath = "Font\Desktop"

        'get font from registry
        With sDesktopFont
            ' A missing registry value falls back to the sFontMSSansSerif name. A font that is not
            ' installed is also replaced by it.
            .sName = GetRegistry(sRegPath, "Name", sFontMSSansSerif)
            'is font installed?
            If IsFontAvailable(sDesktopFont.sName) = False Then
                sDesktopFont.sName = sFontMSSansSerif
            End If

            ' The defaults are size 8, not bold, not italic and charset 0.
            .wSize = GetRegistry(sRegPath, "Size", 8.0)
            .bBold = GetRegistry(sRegPath, "Bold", False)
            .bItalic = GetRegistry(sRegPath, "Italic", False)
            .cCharset = CByte(GetRegistry(sRegPath, "Charset", 0))
        End With
        ' A missing charset only brings up a message. The font read from the registry is still
        ' used.
        If CheckForCharset(sDesktopFont) = False Then
            MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21)) 'font does not contain neccessary char-set(s)
        End If
        'bNewFont is just changed back to False,
        bNewFont = False

        'set to actual language - with new font
        SetLanguage(wLanguageIndex, False, True)
    End Sub
    '*************************************************************************
    '   Sub       : SetOldParampFont
    '
    '   Purpose   : Get old/original parameter font from registry
    '
    '*************************************************************************
    Private Sub SetOldParampFont()
        Dim sRegPath As String

        sRegPath = "Font\Parameters"

        'get font from registry
        With sFont
            ' This is the same fallback scheme as for the desktop font, but with sFontCourier and
            ' size 9.
            .sName = GetRegistry(sRegPath, "Name", sFontCourier)
            'is font installed ?
            If IsFontAvailable(sFont.sName) = False Then
                sFont.sName = sFontCourier
            End If
            .wSize = GetRegistry(sRegPath, "Size", 9.0)
            .bBold = GetRegistry(sRegPath, "Bold", False)
            .bItalic = GetRegistry(sRegPath, "Italic", False)
        End With

        'detect correct Windows OEM charset for parameter font
        'must do in context of other screen fonts !
        sFont.cCharset = GetFontScript(wLanguageIndex)

        'check for all required charsets
        If CheckForCharset(sFont) = False Then
            MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21)) 'font does not contain neccessary char-set(s)
        End If

        'bNewParamFont is just changed back to False,
        bNewParamFont = False
        ' The four list windows, indexes 0 to 3, are resized so their layout matches the restored
        ' font.
        frmLvwListe(0).ResizeForm()
        frmLvwListe(1).ResizeForm()
        frmLvwListe(2).ResizeForm()
        frmLvwListe(3).ResizeForm()

        ' Only forms whose flag shows them as open are refreshed. Each one re-applies its texts or
        ' fonts.
        If bParametrizingActive Then
            'set parameters font
            gfrmParametrizing.ListFont()
        End If
        If bCurrentErrorsActive Then
            gfrmCurrentErrors.SetLanguageText()
        End If
        If bCommonOutputConfigActive Then
            gfrmConfigCommonOutputs.SetLanguageText()
        End If
        If bMVC01_3G_ConfigActive Then
            gfrmMVC01_3G_Config.SetLanguageText()
        End If
        If bDC10_4Q_ConfigActive Then
            gfrmDC10_4Q_Config.SetLanguageText()
        End If
        If bStG_EC_ConfigActive Then
            gfrmStG_EC_Config.SetLanguageText()
        End If
        If bEbike_ConfigActive Then
            gfrmeBike_Config.SetLanguageText()
        End If
        If bGMCU_II_ConfigActive Then
            gfrmGMCU_II_Config.SetLanguageText()
        End If
    End Sub

    Private Sub chkFilterRow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterRow.CheckedChanged
        If bFormIsLoaded = True Then
            ' Filter rows are switched in the same four lists. The parametrizing list is switched
            ' too, but only when it is open and showing its list.
            For i As Integer = 0 To 3
                FilterInGridVisible(frmLvwListe(i)._sevList_0, chkFilterRow.Checked)
            Next
            If bParametrizingActive And bParamList Then
                FilterInGridVisible(gfrmParametrizing._sevList_0, chkFilterRow.Checked)
            End If
            ' The choice is saved straight to the registry. Turning it on restores the saved
            ' common-filter state, defaulting to True, and turning it off forces the common filter
            ' off.
            SetRegistry("Options", "FilterInGrid", chkFilterRow.Checked)
            If chkFilterRow.Checked = True Then
                bCommonListFilter = GetRegistry("Options", "CommonFilterActive", True)
            Else
                bCommonListFilter = False
            End If
            ' The main menu is refreshed so that it reflects the new filter state.
            gfrmMain.SetMenuOnOffline()
        End If
    End Sub

End Class
