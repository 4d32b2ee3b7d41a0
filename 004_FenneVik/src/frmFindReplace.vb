''' <summary>
''' A find-and-replace dialog that runs searches in the main test form gfrmEcuTest and reports each
''' outcome in that form's "Info" status panel. On load, it indexes its radio-button groups and
''' restores the checkbox states, search direction, search mode and both combo histories from the
''' registry. It also seeds the search box from the main form's selection. Typed entries join the
''' histories through ComboAdd when a combo loses focus or Enter is pressed. The Find, Replace and
''' Replace All handlers build flags with GetSearchFlags. On close, the settings and histories are
''' written back and the main form's search text is updated.
''' </summary>
Friend Class frmFindReplace
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Registry section shared by Load and FormClosed, so both read and write the same keys.
	''' </summary>
	Const sSection As String = "FindAndReplace"

	Const kComboMax As Short = 20

    Private Sub cmbReplace_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbReplace.Leave
        ComboAdd(cmbReplace, cmbReplace.Text)
    End Sub


    Private Sub cmbSearch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSearch.Leave
        ComboAdd(cmbSearch, cmbSearch.Text)
    End Sub


    Private Sub frmFindReplace_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sBaseSection As String
        Dim bReplace As Boolean
        Dim i As Short
        Dim sSearchText As String

        sBaseSection = sSection

        ' Buttons are found by the names "_optSearch_0", "_optSearch_1" and so on, stopping at the
        ' first missing name. Later code reads Item(0) and Item(1), so at least two must exist.
        i = 0
        Do
            Dim c As System.Windows.Forms.RadioButton = ReflectionInfo.GetControlByName("_optSearch_" & i, Me)

            If Not IsNothing(c) Then
                optSearch.SetIndex(c, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        ' Same scan for the direction group; note the lowercase prefix "_optdir_".
        i = 0
        Do
            Dim c As System.Windows.Forms.RadioButton = ReflectionInfo.GetControlByName("_optdir_" & i, Me)

            If Not IsNothing(c) Then
                optDir.SetIndex(c, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        SetLanguageText()

        chkFindWhole.CheckState = GetRegistry(sBaseSection, "FindWholeWord", System.Windows.Forms.CheckState.Unchecked)
        chkMatchCase.CheckState = GetRegistry(sBaseSection, "MatchCase", System.Windows.Forms.CheckState.Unchecked)
        chkWrap.CheckState = GetRegistry(sBaseSection, "Wrap", System.Windows.Forms.CheckState.Checked)

        ' A stored True selects direction button 1, and False selects button 0. bReplace is only
        ' reused here as a scratch Boolean.
        bReplace = GetRegistry(sBaseSection, "SearchDir", True)

        If bReplace Then
            optDir.Item(1).Checked = True
        Else
            optDir.Item(0).Checked = True
        End If

        bReplace = GetRegistry(sBaseSection, "SearchMode", False)

        If bReplace Then
            optSearch.Item(1).Checked = True
        Else
            optSearch.Item(0).Checked = True
        End If


        ' Loads slots in reverse because ComboAdd inserts at index 0. For example, with
        ' SearchList0="a" and SearchList1="b", "b" is added first and then "a", giving ["a","b"]
        ' in the order FormClosed saved them. Empty slots are skipped by ComboAdd.
        For i = 19 To 0 Step -1
            ComboAdd(cmbSearch, GetRegistry(sBaseSection, "SearchList" & i, ""))
            ComboAdd(cmbReplace, GetRegistry(sBaseSection, "ReplaceList" & i, ""))
        Next

        ' Text selected in the main form takes priority and also becomes that form's stored search
        ' text. With no selection, the last search text is reused. Either way, it ends up as the
        ' combo's current text.
        sSearchText = gfrmEcuTest.GetSelText()


        If sSearchText = "" Then
            sSearchText = gfrmEcuTest.btnSearchText.Text
        Else
            gfrmEcuTest.btnSearchText.Text = sSearchText
        End If

        ComboAdd(cmbSearch, sSearchText)


    End Sub


    ''' <summary>
    ''' Removes null characters and ignores an empty result. The text is inserted at the top only if
    ''' no item matches it exactly (case-sensitive). A text that already exists stays where it is,
    ''' but it still becomes the combo's Text.
    ''' </summary>
    Private Sub ComboAdd(ByRef cmb As System.Windows.Forms.ComboBox, ByVal sEntry As String)
        Dim i As Short
        Dim bFound As Boolean

        sEntry = Replace(sEntry, vbNullChar, "")
        If sEntry <> "" Then
            With cmb
                bFound = False
                For i = 0 To .Items.Count - 1
                    If cmb.Items.Item(i).ToString = sEntry Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    .Items.Insert(0, sEntry)
                End If
                .Text = sEntry
            End With
        End If
    End Sub


    Private Sub frmFindReplace_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim i As Short

        SetRegistry(sSection, "FindWholeWord", chkFindWhole.CheckState)
        SetRegistry(sSection, "MatchCase", chkMatchCase.CheckState)
        SetRegistry(sSection, "Wrap", chkWrap.CheckState)

        SetRegistry(sSection, "SearchDir", optDir.Item(1).Checked)
        SetRegistry(sSection, "SearchMode", optSearch.Item(1).Checked)

        ' Only the first 20 items of each list are saved. Slots beyond the current item count are
        ' not written in this pass.
        For i = 0 To 19
            If i < cmbSearch.Items.Count Then
                SetRegistry(sSection, "SearchList" & i, cmbSearch.Items(i))
            End If

            If i < cmbReplace.Items.Count Then
                SetRegistry(sSection, "ReplaceList" & i, cmbReplace.Items(i))
            End If
        Next i

        ' Hands the final search text back to the main form and clears its status message, but
        ' only while that form is still open.
        If IsFormOpen(gfrmEcuTest) Then
            gfrmEcuTest.btnSearchText.Text = cmbSearch.Text
            gfrmEcuTest.staEcuTest.Items("Info").Text = ""

        End If
    End Sub


    Private Sub frmFindReplace_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Escape (27) closes the dialog from any focused control that lets the key reach the form.
        If KeyAscii = 27 Then
            Me.Close()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub cmbReplace_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbReplace.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter records the replacement text in the history, selects it all, and performs one
        ' replace. KeyAscii is then set to 0 so the Enter key is marked handled and not passed on.
        If KeyAscii = 13 Then
            ComboAdd(cmbReplace, cmbReplace.Text)
            cmbReplace.SelectionStart = 0
            cmbReplace.SelectionLength = Len(cmbReplace.Text)
            cmdReplace_Click(cmdReplace, New System.EventArgs())
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub cmbSearch_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbSearch.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same pattern as the replace combo, but it runs a single find.
        If KeyAscii = 13 Then
            ComboAdd(cmbSearch, cmbSearch.Text)
            cmbSearch.SelectionStart = 0
            cmbSearch.SelectionLength = Len(cmbSearch.Text)
            cmdFind_Click(cmdFind, New System.EventArgs())
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    Private Sub cmdFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFind.Click
        Dim lFind As Integer

        Try
            ' The first attempt uses False as the last argument. If it returns -1 and Wrap is
            ' checked, the call is repeated with True. A result of -1 after both attempts is
            ' reported as not found. Any exception is shown in a message box.
            lFind = gfrmEcuTest.FindAndReplace(cmbSearch.Text, GetSearchFlags(), optDir.Item(1).Checked, "", False, False)

            If lFind = -1 And chkWrap.CheckState = System.Windows.Forms.CheckState.Checked Then
                lFind = gfrmEcuTest.FindAndReplace(cmbSearch.Text, GetSearchFlags(), optDir.Item(1).Checked, "", False, True)
            End If

            If lFind = -1 Then
                gfrmEcuTest.staEcuTest.Items("Info").Text = "String not found."
            Else
                gfrmEcuTest.staEcuTest.Items("Info").Text = "Search complete."

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Private Sub cmdReplace_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReplace.Click
        Dim lFind As Integer

        ' Follows the same two-step wrap logic as Find, with the replacement text passed and the
        ' replace argument set to True. Any result other than -1 is reported as one replacement.
        lFind = gfrmEcuTest.FindAndReplace(cmbSearch.Text, GetSearchFlags(), optDir.Item(1).Checked, cmbReplace.Text, True, False)

        If lFind = -1 And chkWrap.CheckState = System.Windows.Forms.CheckState.Checked Then
            lFind = gfrmEcuTest.FindAndReplace(cmbSearch.Text, GetSearchFlags(), optDir.Item(1).Checked, cmbReplace.Text, True, True)
        End If

        If lFind = -1 Then
            gfrmEcuTest.staEcuTest.Items("Info").Text = "String not found."
        Else
            gfrmEcuTest.staEcuTest.Items("Info").Text = "Replaced 1 occurence."
        End If

    End Sub


    Private Sub cmdReplaceAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReplaceAll.Click
        Dim amtReplaced As Integer
        amtReplaced = 0

        ' Direction and wrap are not passed, only the text, the flags and the replacement. The
        ' returned count drives the message, and 0 means nothing was found.
        amtReplaced = gfrmEcuTest.ReplaceAll(cmbSearch.Text, GetSearchFlags(), cmbReplace.Text)



        If amtReplaced = 0 Then
            gfrmEcuTest.staEcuTest.Items("Info").Text = "String not found."
        Else
            gfrmEcuTest.staEcuTest.Items("Info").Text = "Replaced " & amtReplaced & " occurences."

        End If
    End Sub


    ''' <summary>
    ''' Combines the checkbox and option states into a bit mask. For example, with whole word and
    ''' match case checked and search mode button 0 selected, the result is 2 Or 4 = 6.
    ''' </summary>
    Private Function GetSearchFlags() As Integer
        GetSearchFlags = 0
        If chkFindWhole.CheckState = System.Windows.Forms.CheckState.Checked Then
            GetSearchFlags = GetSearchFlags Or 2
        End If
        If chkMatchCase.CheckState = System.Windows.Forms.CheckState.Checked Then
            GetSearchFlags = GetSearchFlags Or 4
        End If
        If optSearch.Item(1).Checked Then
            GetSearchFlags = GetSearchFlags Or 2097152
        End If
    End Function

    ''' <summary>
    ''' Periodically calls SetWindowPos on this dialog when another form is active, but only if that
    ''' form is in Normal state or is the main form. Any exception is ignored, for example when
    ''' ActiveForm is Nothing because the application is not active.
    ''' </summary>
    Private Sub tmrTopMost_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrTopMost.Tick
        Try
            If System.Windows.Forms.Form.ActiveForm IsNot Me Then
                If System.Windows.Forms.Form.ActiveForm.WindowState = FormWindowState.Normal Or System.Windows.Forms.Form.ActiveForm Is gfrmEcuTest Then
                    SetWindowPos(Me.Handle.ToInt32, 0, 0, 0, 0, 0, 19)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
