' Provides a find-and-filter dialog for the list windows. It has two combo boxes: the one at index
' 0 searches and the one at index 1 sets the filter pattern. Load finds the combo boxes by name
' and wires their events, then restores the saved pattern history, window position and last-used
' tab. From then on, the check boxes, Return, leaving the filter box and picking a history item
' all go through FilterRebuild. FilterRebuild updates the shared filter flags and pattern and then
' rebuilds or clears the filter on list windows 0 to 3. Closing the form saves the history and
' clears bListFilterActive.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Friend Class frmListFilter
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays False until Load has finished, so setting the check boxes during Load does not start a
    ''' filter rebuild.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Index of the selected tab. It also chooses which combo box gets focus, and it is saved as
    ''' FilterOrFind.
    ''' </summary>
    Dim wTabIndex As Short
    Dim lLastParam(3) As Integer
    ''' <summary>
    ''' A list window index to bring to front on close; -1 means none.
    ''' </summary>
    Dim iBringToFront As Short = -1

    Private Sub frmListFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saves first, while the combo boxes and tab state are still intact, then hands focus back
        ' and marks the dialog inactive.
        SaveIni()

        If iBringToFront <> -1 Then
            frmLvwListe(iBringToFront).BringToFront()
        End If

        bListFilterActive = False
    End Sub

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Does work only when something that matters has changed. Either the pattern or the mask flag
    ''' changed while filtering is on, or the on/off state itself changed. For example, editing the
    ''' pattern while the filter is off does nothing. Switching the filter on then rebuilds it with
    ''' that pattern.
    ''' </summary>
    Private Sub FilterRebuild()

        If ((sParamFilterPattern <> cmbSearchForText(1).Text.ToLower() _
            Or bMaskParamFilterOn <> IIf(chkMaskFilterOn.CheckState = CheckState.Checked, True, False)) And bParamFilterOn _
            Or bParamFilterOn <> IIf(chkFilterOn.CheckState = CheckState.Checked, True, False)) Then
            bParamFilterOn = IIf(chkFilterOn.CheckState = CheckState.Checked, True, False)
            bMaskParamFilterOn = IIf(chkMaskFilterOn.CheckState = CheckState.Checked, True, False)
            sParamFilterPattern = cmbSearchForText(1).Text.ToLower()
            ' A pattern the Like operator rejects still updates the flags, but only the toggle
            ' state is applied and no lists are rebuilt.
            If CheckFilterPattern(sParamFilterPattern) Then

                Dim iList As Integer

                Cursor.Current = Cursors.WaitCursor

                'Daten filtern
                If (Not bMaskOn And bParamFilterOn) Or (bMaskOn And bMaskParamFilterOn And bParamFilterOn) Then
                    ' Stops the main window from redrawing while the lists rebuild;
                    ' LockWindowUpdate(0) lets it redraw again.
                    LockWindowUpdate(gfrmMain.Handle.ToInt32)

                    FilterListsRebuild(Not bMaskParamFilterOn)
                    ToggleFilter(True)

                    LockWindowUpdate(0)
                Else
                    For iList = 0 To 3
                        frmLvwListe(iList).SetCommonFilter(Nothing, Nothing)
                    Next iList
                    ToggleFilter(False)
                End If
            Else
                ToggleFilter(bParamFilterOn)
            End If

            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Tests a pattern by running it through Like against a fixed string. Like throws on a
    ''' malformed pattern, and the Catch turns that into False. The match result itself is ignored.
    ''' </summary>
    Private Function CheckFilterPattern(ByVal sPattern As String) As Boolean
        Dim sTest As String

        Try
            sTest = IIf("Test" Like sPattern, "", "")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub chkFilterOn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilterOn.CheckStateChanged
        ' Acts only after Load has finished and while the dialog is active, so changes made in
        ' code during setup are skipped.
        If bFormIsLoaded Then
            If bListFilterActive Then
                ' Nur bei Benutzeraktion
                FilterRebuild()

                ' Adds the pattern to the history only when filtering ended up switched on.
                If (bParamFilterOn) Then
                    NewSearchText(1, cmbSearchForText(1).Text)
                End If
            End If
        End If
    End Sub


    Private Sub chkMaskFilterOn_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMaskFilterOn.CheckStateChanged
        If bFormIsLoaded Then
            If bListFilterActive Then
                ' Nur bei Benutzeraktion
                FilterRebuild()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a selection in the filter box (index 1) with filtering on triggers a rebuild; choosing
    ''' from the search history does not.
    ''' </summary>
    Private Sub cmbSearchForText_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Short = cmbSearchForText.GetIndex(eventSender)
        If bFormIsLoaded Then
            If bParamFilterOn And Index = 1 Then
                FilterRebuild()
            End If
        End If
    End Sub

    Private Sub cmbSearchForText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = cmbSearchForText.GetIndex(eventSender)
        ' Selects all the text on entry so typing replaces the old pattern.
        cmbSearchForText(Index).SelectionStart = 0
        cmbSearchForText(Index).SelectionLength = cmbSearchForText(Index).Text.Length
    End Sub


    Private Sub cmbSearchForText_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = cmbSearchForText.GetIndex(eventSender)
        With CType(eventSender, ComboBox)

            ' Return is the only key acted on. An empty box ignores it. Index 0 adds the text to
            ' the history and searches; index 1 rebuilds the filter and adds the text to the
            ' history, but only when filtering is on.
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                KeyAscii = 0

                ' --- Return bei nicht leerem Text?
                If cmbSearchForText(Index).Text <> "" Then
                    Select Case Index

                        ' Suche
                        Case 0
                            NewSearchText(Index, cmbSearchForText(Index).Text)
                            SearchFor()

                            ' Filter
                        Case 1
                            If (bParamFilterOn) Then
                                ' Filter bei Return
                                FilterRebuild()
                                NewSearchText(Index, cmbSearchForText(Index).Text)
                            End If

                    End Select
                Else
                    ' Bei leerem Textfeld wird nichts abgearbeitet
                End If
            End If

            ' Setting KeyAscii to 0 marks the key as handled, so Return adds no character to the
            ' box.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        End With
    End Sub

    'Neuen Suchbegriff in die ComboBox eintragen
    'wenn er nicht schon vorhanden ist.
    Private Sub NewSearchText(ByVal Index As Short, ByRef sText As String)

        Dim i As Short

        cmbSearchForText(Index).SelectionStart = 0
        If cmbSearchForText(Index).Items.Count > 0 Then
            If cmbSearchForText(Index).Items(0) <> sText Then
                cmbSearchForText(Index).Items.Insert(0, sText)
            End If
        Else
            cmbSearchForText(Index).Items.Insert(0, sText)
        End If
        For i = (cmbSearchForText(Index).Items.Count - 1) To 1 Step -1
            If cmbSearchForText(Index).Items(i) = sText Then
                cmbSearchForText(Index).Items.RemoveAt(i)
            End If
        Next i
        ' Stops at nine items: it removes index 9 for as long as there are ten or more.
        Do While cmbSearchForText(Index).Items.Count >= 10
            cmbSearchForText(Index).Items.RemoveAt(9)
        Loop
        cmbSearchForText(Index).SelectedIndex = 0
    End Sub


    Private Sub cmbSearchForText_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = cmbSearchForText.GetIndex(eventSender)

        If Index = 1 And bParamFilterOn Then
            ' Leaving the filter box acts like pressing Return, so a typed pattern is applied
            ' without an explicit confirm.
            cmbSearchForText_KeyPress(cmbSearchForText(Index), New System.Windows.Forms.KeyPressEventArgs(CChar(ChrW(Keys.Return))))
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmListFilter_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        ' Brings the dialog back to the front whenever it is deactivated, so it stays over the
        ' list windows.
        Me.BringToFront()
    End Sub


    Private Sub frmListFilter_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmListFilter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ctlControl As ComboBox = Nothing
        Dim i As Short

        Try

            i = 0
            ' Looks up controls named _cmbSearchForText_0, _1, … and stops at the first one that
            ' is missing. Each one found gets its array index and the four shared event handlers.
            Do
                ctlControl = CType(ReflectionInfo.GetControlByName((("_cmbSearchForText_" & i.ToString)), Me), ComboBox)

                If Not IsNothing(ctlControl) Then
                    cmbSearchForText.SetIndex(ctlControl, i)
                    AddHandler ctlControl.SelectedIndexChanged, AddressOf cmbSearchForText_SelectedIndexChanged
                    AddHandler ctlControl.Enter, AddressOf cmbSearchForText_Enter
                    AddHandler ctlControl.KeyPress, AddressOf cmbSearchForText_KeyPress
                    AddHandler ctlControl.Leave, AddressOf cmbSearchForText_Leave
                    i = CShort(i + 1)
                Else
                    Exit Do
                End If
            Loop
            ' These assignments raise CheckStateChanged, but bFormIsLoaded is still False, so no
            ' filtering happens here.
            chkFilterOn.CheckState = CType(IIf(bParamFilterOn, CheckState.Checked, CheckState.Unchecked), CheckState)
            chkMaskFilterOn.CheckState = CType(IIf(bMaskParamFilterOn, CheckState.Checked, CheckState.Unchecked), CheckState)

            SetLanguageText()
            ' Must run before the check below, because it sets wTabIndex from the registry and
            ' bListFilterRow must be able to override it.
            LoadIni()

            If bListFilterRow = True Then
                ' When bListFilterRow is set, the second tab is disabled and the first tab is
                ' forced.
                tabFindAndFilter.TabPages(1).Enabled = False
                wTabIndex = 0
            End If
            tabFindAndFilter.SelectedIndex = wTabIndex
            ' Both flags are set last, so event handlers only do real work once setup has
            ' finished.
            bListFilterActive = True
            bFormIsLoaded = True
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Reads up to ten history entries per box and stops at the first empty value. The first entry
    ''' becomes the box text.
    ''' </summary>
    Private Sub LoadIni()
        Dim sSection As String = ""
        Dim sIniKey As String = ""

        Try
            sSection = "FindAndFilterWnd"

            IniLoadPos(Me, sSection)

            Dim i As Short
            cmbSearchForText(0).Items.Clear()
            ' The Filter registry section fills box 0 and the Find section fills box 1. SaveIni
            ' uses the same pairing, so each history goes back to its own box.
            For i = 1 To 10
                sIniKey = GetRegistry(sSection & "\Searchpattern\Filter", "Searchpattern" + i.ToString().Trim(), CObj(""))
                If sIniKey <> "" Then
                    cmbSearchForText(0).Items.Add(sIniKey)
                Else
                    Exit For
                End If
            Next i

            cmbSearchForText(1).Items.Clear()
            For i = 1 To 10
                sIniKey = GetRegistry(sSection & "\Searchpattern\Find", "Searchpattern" + i.ToString().Trim(), CObj(""))
                If sIniKey <> "" Then
                    cmbSearchForText(1).Items.Add(sIniKey)
                Else
                    Exit For
                End If
            Next i

            If cmbSearchForText(0).Items.Count > 0 Then
                cmbSearchForText(0).Text = cmbSearchForText(0).Items(0)
            End If

            If cmbSearchForText(1).Items.Count > 0 Then
                cmbSearchForText(1).Text = cmbSearchForText(1).Items(0)
            End If

            chkOption.CheckState = GetRegistry(sSection, "SearchUp", CheckState.Unchecked)
            ' Letzte Suchart
            wTabIndex = CShort(GetRegistry(sSection, "FilterOrFind", 0))
            ' The restored tab index is passed with the range 0 to 1.
            HwParameters.Parameters.ValueRangeChecking(wTabIndex, 0, 1, Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub


    Private Sub SaveIni()
        Dim i As Short
        Dim sSection As String = ""

        Try
            ' letzte Position speichern
            sSection = "FindAndFilterWnd"

            IniSavePos(Me, sSection)

            ' Writes one key per current history entry, numbered from 1, to match the key names
            ' LoadIni reads.
            For i = 1 To cmbSearchForText(0).Items.Count
                SetRegistry(sSection & "\Searchpattern\Filter", "Searchpattern" + i.ToString().Trim(), cmbSearchForText(0).Items(i - 1))
            Next i

            For i = 1 To cmbSearchForText(1).Items.Count
                SetRegistry(sSection & "\Searchpattern\Find", "Searchpattern" + i.ToString().Trim(), cmbSearchForText(1).Items(i - 1))
            Next i

            SetRegistry(sSection, "SearchUp", CInt(chkOption.CheckState))
            ' Welche Suchart?
            SetRegistry(sSection, "FilterOrFind", wTabIndex)

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    End Sub

    ''' <summary>
    ''' Sets the font and takes every caption from the sLanguage table by number.
    ''' </summary>
    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        Me.Text = sLanguage(1262)

        cmdCancel.Text = sLanguage(168)
        chkFilterOn.Text = sLanguage(1256)
        chkOption.Text = sLanguage(1259)
        cmdSearch.Text = sLanguage(1258)
        tabFindAndFilter.TabPages(0).Text = sLanguage(1260)
        tabFindAndFilter.TabPages(1).Text = sLanguage(1261)
        lblFind.Text = sLanguage(1257)
        chkMaskFilterOn.Text = sLanguage(1297)
    End Sub
    ''' <summary>
    ''' The search button does the same as Return in the search box.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.Click
        NewSearchText(0, cmbSearchForText(0).Text)
        SearchFor()

    End Sub

    Private Sub tabFindAndFilter_SelectedIndexChanged1(sender As Object, e As EventArgs) Handles tabFindAndFilter.SelectedIndexChanged
        ' Tab order matches combo box index, so the selected tab decides which box gets focus.
        wTabIndex = CShort(tabFindAndFilter.SelectedIndex)
        If cmbSearchForText(wTabIndex).Enabled = True Then cmbSearchForText(wTabIndex).Focus()
    End Sub

    Private Sub frmListFilter_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focuses the box of the restored tab once the form is first visible.
        cmbSearchForText(wTabIndex).Focus()
    End Sub
End Class
