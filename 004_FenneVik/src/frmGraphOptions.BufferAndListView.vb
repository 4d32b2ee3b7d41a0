' Manages the recording-buffer and curve-list parts of the graph options form. It works out how
' long a recording can run from the scan rate, the file format and any existing file's size, shows
' that limit in seconds, minutes, hours or days, and clamps the configured buffer to it. It also
' assigns plot positions to the selected curves of the current recorder. Numeric up-downs commit
' their value by passing a synthetic Enter to their KeyPress handlers. A header checkbox in the
' record list uses its Tag to tell user toggles apart from code-driven syncing. Time fields are
' validated against each other before they are stored in sGraphOptions.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports FenneVik.modListView

Partial Friend Class frmGraphOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Derives the longest allowed recording as a fixed record count times lRecScanRate/1000,
    ''' treats the result as seconds, shows it in the label and clamps sGraphOptions.lRecTimeBuffer
    ''' to it. Example: binary mode at scan rate 100 gives 25565200*0.1 = 2556520 s, which is over
    ''' 172800, so it is shown as Int(2556520/86400) = 29 days.
    ''' </summary>
    Private Sub CheckMaxRecBuffer()
        Try
            ' A scan rate of 0 gives a limit of 0, so any positive buffer is clamped to 0 seconds
            ' below.
            Dim IntervallLimitFactor As Double = sGraphOptions.lRecScanRate / 1000
            If sGraphOptions.bBinRecActiv Then
                ' CInt rounds the scaled count, and a result beyond the Integer range raises an
                ' OverflowException, which the Catch shows in a message box.
                lMaxRecBuffer = CInt(25565200 * IntervallLimitFactor)    'Anzahl der Datensätze
            Else
                lMaxRecBuffer = CInt(17895600 * IntervallLimitFactor)   'Anzahl der Datensätze
            End If

            ' Thresholds are 300 s for seconds, 18000 s for minutes and 172800 s for hours, with
            ' days above that. Int truncates, so 7199 s reads as 119 minutes.
            If lMaxRecBuffer <= 5 * 60 Then
                'Werte in [sec] anzeigen
                sMaxRecBuffer = CStr(lMaxRecBuffer) & " " & sLanguage(1151) 'Sekunden
            ElseIf lMaxRecBuffer <= 5 * 60 * 60 Then
                'Werte in [min] anzeigen
                sMaxRecBuffer = CStr(Int(lMaxRecBuffer / 60)) & " " & sLanguage(1152) 'Minuten
            ElseIf lMaxRecBuffer <= 48 * 60 * 60 Then
                'Werte in [hours] anzeigen
                sMaxRecBuffer = CStr(Int(lMaxRecBuffer / 3600)) & " " & sLanguage(1153) 'Stunden
            Else
                'Werte in [days] anzeigen
                sMaxRecBuffer = CStr(Int(lMaxRecBuffer / 86400)) & " " & sLanguage(1154) 'Tage
            End If

            lblRecTimeLimit.Text = "(" & sLanguage(370) & " " & sMaxRecBuffer & ")"
            ' The width depends on the new text, so it is measured only after the text is set. The
            ' label is then right-aligned inside fraRingBuffer with a 5-pixel margin.
            lblRecTimeLimit.Width = TextWidth(lblRecTimeLimit.Text, Me)
            lblRecTimeLimit.Location = New Point(fraRingBuffer.ClientSize.Width - lblRecTimeLimit.Width - 5, lblRecTimeLimit.Location.Y)

            ' Only when the buffer exceeds the limit is the unit re-picked, using the same
            ' thresholds, so that it fits the clamped value. Otherwise wBufferUnitIndex keeps the
            ' unit already chosen.
            If sGraphOptions.lRecTimeBuffer > lMaxRecBuffer Then
                sGraphOptions.lRecTimeBuffer = lMaxRecBuffer

                If sGraphOptions.lRecTimeBuffer <= 5 * 60 Then
                    'Werte in [sec] anzeigen
                    wBufferUnitIndex = 0
                ElseIf sGraphOptions.lRecTimeBuffer <= 5 * 60 * 60 Then
                    'Werte in [min] anzeigen
                    wBufferUnitIndex = 1
                ElseIf sGraphOptions.lRecTimeBuffer <= 48 * 60 * 60 Then
                    'Werte in [hours] anzeigen
                    wBufferUnitIndex = 2
                Else
                    'Werte in [days] anzeigen
                    wBufferUnitIndex = 3
                End If
            End If

            ' Shows the buffer in the chosen unit, truncated. For example, 5400 s with unit 2
            ' displays 1.
            Select Case wBufferUnitIndex
                Case 0
                    txtRecTimeBuffer.Text = Trim(CStr(sGraphOptions.lRecTimeBuffer))
                Case 1
                    txtRecTimeBuffer.Text = Trim(CStr(Int(sGraphOptions.lRecTimeBuffer / 60)))
                Case 2
                    txtRecTimeBuffer.Text = Trim(CStr(Int(sGraphOptions.lRecTimeBuffer / 3600)))
                Case 3
                    txtRecTimeBuffer.Text = Trim(CStr(Int(sGraphOptions.lRecTimeBuffer / 86400)))
            End Select
            ' Guards against setting an index on a combo with no items, and only assigns when the
            ' index actually differs.
            If cmbBufferUnit.Items.Count > 0 Then
                If cmbBufferUnit.SelectedIndex <> wBufferUnitIndex Then
                    cmbBufferUnit.SelectedIndex = wBufferUnitIndex
                End If
            End If
        Catch ex As Exception

            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills wCurvePosition for the selected recorder from its bCurveSelect flags and raises
    ''' vHandOver(2) to the last checked row. It does nothing when wRecSelect is 0 or below.
    ''' </summary>
    Private Sub GetCurvePositions()
        Try
            Dim i As Short, wPosition As Integer
            Dim wCount As Short = 0, wMaxNumber As Short = 0

            'Kurvenpositionen ermittlen
            If Not sRecorder.wRecSelect <= 0 Then
                ' i is 1-based here, so wMaxNumber ends as the 1-based position of the last
                ' checked ListView row.
                For i = 1 To lvwRecords.Items.Count
                    If lvwRecords.Items.Item(i - 1).Checked Then
                        wCount = wCount + 1                     'Anzahl ausgewählter Kurven
                        If i > wMaxNumber Then wMaxNumber = i  'Kurvenposition in der Liste
                    End If
                Next

                ' Only ever raises vHandOver(2), and only within 20. Example: rows 1 and 5 checked
                ' with vHandOver(2) = 3 gives 5.
                If wMaxNumber > vHandOver(2) And wMaxNumber <= 20 Then vHandOver(2) = wMaxNumber   'Alle Kurven muessen geladen werden

                ' With up to 20 curves, a selected curve keeps its list index as its position.
                ' When loading from the database, it keeps it only if Traceparams contains its
                ' record number as a string, and otherwise it gets 0.
                If wMaxNumber <= 20 Then
                    For i = 0 To lvwRecords.Items.Count - 1
                        If sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(i) Then
                            If bLoadFromDB Then
                                If Traceparams.Contains(CStr(sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(i))) Then
                                    sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(i) = CShort(i)
                                Else
                                    sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(i) = 0
                                End If
                            Else
                                sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(i) = CShort(i)
                            End If
                        Else
                            sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(i) = 0
                        End If
                    Next
                Else
                    ' With more than 20 curves, selected curves are numbered consecutively.
                    ' Selections at indices 2, 5 and 30 get positions 0, 1 and 2.
                    wPosition = 0
                    For i = 0 To lvwRecords.Items.Count - 1
                        If sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(i) Then
                            sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(i) = CShort(wPosition)
                            wPosition = wPosition + 1
                        End If
                    Next
                End If
                ' In hand-over mode 5, the positions of entry 0 and entry lRecParamForCurveX are
                ' swapped, using i as the temporary.
                If wGlobalHandOver = 5 Then
                    'Position für die Trace-Parameter und XAxis-Parameter tauschen
                    i = sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(0)
                    sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(0) = sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(lRecParamForCurveX)
                    sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition(lRecParamForCurveX) = i
                End If
            End If
        Catch ex As Exception

            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True on every normal path. Only an error, through the handler and Resume, reaches
    ''' Exit Function with the False set at the start. Ring recording or automatic file names skip
    ''' the check entirely.
    ''' </summary>
    Private Function CheckFileSize() As Boolean
        'Größe der Datei abprüfen
        Dim sDuration As String = ""
        Dim wFile As Short, bFileCreate As Boolean
        On Error GoTo CheckFileSize_Error

        CheckFileSize = False
        If File.Exists(sRecFile.sPath & sRecFile.sFileName) Then
            If sGraphOptions.bRingRec Or sGraphOptions.bAutoFileName Then Return True
            ' FreeFile supplies an unused file number. The file is opened in Append mode only to
            ' read its length with LOF.
            wFile = CShort(FileSystem.FreeFile())
            FileSystem.FileOpen(wFile, sRecFile.sPath & sRecFile.sFileName, OpenMode.Append)
            If sGraphOptions.bBinRecActiv Then
                ' Remaining capacity is divided by the bytes per record. Example: a
                ' 1,000,000,000-byte binary file gives 1147480000/88 = 13039545 records, which at
                ' scan rate 1000 is Int(13039545/86400) = 150 days.
                lMaxRecBuffer = CInt((2147480000 - FileSystem.LOF(wFile)) / 88) 'Anzahl der Datensätze (max. Dateilänge -265200 Byte durch 88 (2+2*20*2))
            Else
                lMaxRecBuffer = CInt((2147480000 - FileSystem.LOF(wFile)) / 300) 'Anzahl der Datensätze (max. Dateilänge -265200 Byte durch 50*6)
            End If
            FileSystem.FileClose(wFile)
            bFileCreate = False
        Else
            If sGraphOptions.bRingRec Or sGraphOptions.bAutoFileName Then Return True
            ' A file not yet on disk starts from a fixed record count, whichever format is active.
            lMaxRecBuffer = 25565200
            bFileCreate = True
        End If

        Dim IntervallLimitFactor As Double = sGraphOptions.lRecScanRate / 1000

        ' Scaled as in CheckMaxRecBuffer. A CInt overflow here jumps to the error handler, and the
        ' function returns False.
        lMaxRecBuffer = CInt(lMaxRecBuffer * IntervallLimitFactor)

        If lMaxRecBuffer <= 5 * 60 Then
            'Werte in [sec] anzeigen
            sDuration = CStr(lMaxRecBuffer) & " " & sLanguage(1151) 'Sekunden
        ElseIf lMaxRecBuffer <= 5 * 60 * 60 Then
            'Werte in [min] anzeigen
            sDuration = CStr(Int(lMaxRecBuffer / 60)) & " " & sLanguage(1152) 'Minuten
        ElseIf lMaxRecBuffer <= 48 * 60 * 60 Then
            'Werte in [hours] anzeigen
            sDuration = CStr(Int(lMaxRecBuffer / 3600)) & " " & sLanguage(1153) 'Stunden
        Else
            'Werte in [days] anzeigen
            sDuration = CStr(Int(lMaxRecBuffer / 86400)) & " " & sLanguage(1154) 'Tage
        End If

        If bFileCreate Then
            ' The "xx" placeholder in the localized text is replaced by the computed duration.
            NORROLIXMsgBox(Replace(sLanguage(1150), "xx", sDuration), 48, sLanguage(40), -1)
        Else
            ' On IDYES the browse dialog opens so another file can be picked. On any other
            ' answer the existing file is kept, and True is still returned.
            If NORROLIXMsgBox(Replace(sLanguage(1150), "xx", sDuration) & Chr(13) & Chr(10) & sLanguage(1146), 52, sLanguage(40), -1) = IDYES Then cmdRecBrowse_Click(New Object, New System.EventArgs())
            'Program continues
        End If

        Return True

CheckFileSize_NoFileAvailable:
        Exit Function

' Closes the file number before Resume, which clears the error and exits through the label above.
CheckFileSize_Error:
        FileSystem.FileClose(wFile)

        Resume CheckFileSize_NoFileAvailable
    End Function


    ''' <summary>
    ''' Leaving any of the three up-downs commits its value by sending carriage return (13) to that
    ''' control's KeyPress handler. It then clears both click flags so the next MouseDown starts
    ''' fresh. Unknown names exit before the reset.
    ''' </summary>
    Private Sub udNoOfCurves_Leave(sender As Object, e As EventArgs) Handles udSelectCurve.Leave, udRealTimeFactor.Leave, udNoOfCurves.Leave
        Dim csender As NumericUpDown = DirectCast(sender, NumericUpDown)
        Select Case Trim(csender.Name)
            Case "udNoOfCurves"
                udNoOfCurves_KeyPress(udNoOfCurves, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            Case "udSelectCurve"
                udSelectCurve_KeyPress(udSelectCurve, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            Case "udRealTimeFactor"
                udRealTimeFactor_KeyPress(udRealTimeFactor, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            Case Else
                Exit Sub
        End Select
        bTxtSelected = False
        bTxtClick = False
    End Sub

    ''' <summary>
    ''' While neither flag is set, a mouse-down marks the box as selected and selects all its text.
    ''' Later clicks leave the caret where the user put it. The first click after a ValueChanged has
    ''' set bTxtClick is the exception, and it selects all again. bTxtClick is always cleared at the
    ''' end.
    ''' </summary>
    Private Sub udNoOfCurves_MouseDown(sender As Object, e As MouseEventArgs) Handles udSelectCurve.MouseDown, udRealTimeFactor.MouseDown, udNoOfCurves.MouseDown
        Dim csender As NumericUpDown = DirectCast(sender, NumericUpDown)

        'über die Schaltfläche Select
        If Not bTxtSelected Then
            'Textbox ist nicht selektiert
            If bTxtClick Then
                bTxtClick = True
            Else
                bTxtClick = False
                bTxtSelected = True
            End If
        Else
            'Textbox ist selektiert
            If bTxtClick Then
                bTxtClick = False
            Else
                bTxtClick = True
            End If
        End If
        If Not bTxtClick Then
            Select Case Trim(csender.Name)
                Case "udNoOfCurves"
                    udNoOfCurves.Select(0, udNoOfCurves.Text.Length)
                Case "udSelectCurve"
                    udSelectCurve.Select(0, udSelectCurve.Text.Length)
                Case "udRealTimeFactor"
                    udRealTimeFactor.Select(0, udRealTimeFactor.Text.Length)
                Case Else
                    Exit Sub
            End Select
        End If
        bTxtClick = False
    End Sub

    Private Sub udNoOfCurves_ValueChanged(sender As Object, e As EventArgs) Handles udNoOfCurves.ValueChanged

        ' The bFormIsLoaded guard keeps values assigned during loading from being committed.
        ' Setting bTxtClick affects how the next MouseDown behaves.
        If bFormIsLoaded Then
            udNoOfCurves_KeyPress(udNoOfCurves, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            bTxtClick = True
        End If
    End Sub

    Private Sub udSelectCurve_ValueChanged(sender As Object, e As EventArgs) Handles udSelectCurve.ValueChanged
        If bFormIsLoaded Then
            Dim wValue As Integer = Convert.ToInt32(udSelectCurve.Value)
            ' Commits only when the value names a different recorder.
            ' CheckDescriptionChange(False) runs before the selection switches.
            If sRecorder.wRecSelect <> wValue Then
                CheckDescriptionChange(False)
                udSelectCurve_KeyPress(udSelectCurve, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            End If
            bTxtClick = True
        End If
    End Sub

    Private Sub udSelectCurve_KeyPress(sender As Object, e As KeyPressEventArgs) Handles udSelectCurve.KeyPress
        Try

            ' Enter clamps the requested recorder to wRecCount, so a value of 7 with 5 recorders
            ' shows recorder 5. KeyAscii is then zeroed so the key is marked handled. Other keys
            ' pass through unchanged.
            Dim KeyAscii As Short = Asc(e.KeyChar)
            If KeyAscii = 13 Then
                KeyAscii = 0
                'Trap and display the label of the selected recorder at the selectet position
                Dim wSelect As Double = Convert.ToDouble(udSelectCurve.Value)
                If wSelect > sRecorder.wRecCount Then wSelect = sRecorder.wRecCount
                Call ShowSelectedCurve(CInt(wSelect))
                udSelectCurve.Select(0, udSelectCurve.Text.Length)
            End If

            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub udRealTimeFactor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles udRealTimeFactor.KeyPress
        Try

            Dim KeyAscii As Short = Asc(e.KeyChar)
            ' Enter copies the value into vHandOver(4). KeyAscii is not zeroed, so this Enter is
            ' not marked handled.
            If KeyAscii = 13 Then
                'Display hand shake numeric field
                Dim wValue As Integer = Convert.ToInt32(udRealTimeFactor.Value)
                If wValue <> vHandOver(4) Then
                    vHandOver(4) = wValue
                End If
                udRealTimeFactor.Select(0, udRealTimeFactor.Text.Length)
            End If

            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch ex As Exception

            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub udRealTimeFactor_ValueChanged(sender As Object, e As EventArgs) Handles udRealTimeFactor.ValueChanged
        If bFormIsLoaded Then
            udRealTimeFactor_KeyPress(udRealTimeFactor, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
            bTxtClick = True
        End If
    End Sub

    Private Sub lvwRecords_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lvwRecords.DrawItem
        ' Lets the system draw items normally. Owner drawing is used only to place the header
        ' checkbox.
        e.DrawDefault = True
    End Sub

    Private Sub lvwRecords_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles lvwRecords.DrawSubItem
        e.DrawDefault = True
    End Sub

    Private Sub lvwRecords_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvwRecords.DrawColumnHeader
        ' For column 0 with at most 20 record numbers, a real CheckBox is hosted over the header.
        ' It is created and wired once, the first time it is needed.
        If e.ColumnIndex = 0 And sRecorder.sInfo(sRecorder.wRecSelect).wRecNumberCount <= 20 Then
            If chkBox Is Nothing Then
                chkBox = New CheckBox
                AddHandler chkBox.CheckedChanged, AddressOf chkBox_CheckedChanged
                AddHandler chkBox.MouseDown, AddressOf chkBox_MouseDown
                AddHandler chkBox.KeyDown, AddressOf chkBox_KeyDown
                lvwRecords.Controls.Add(chkBox)
            End If
            e.DrawBackground()
            chkBox.BackColor = e.BackColor
            chkBox.Font = e.Font
            chkBox.ThreeState = False
            ' Tag is False while Checked is synced from the items, so CheckedChanged does not push
            ' the value back to every row.
            chkBox.Tag = False
            chkBox.Checked = isAllItemsChecked()
            chkBox.Tag = False
            chkBox.UseVisualStyleBackColor = True
            chkBox.Size = New Size(14, 14)
            chkBox.Location = New Point(5, 1)
            chkBox.Show()
            chkBox.BringToFront()
            ' The header text is drawn right-aligned, away from the 14-pixel checkbox placed at
            ' the left edge.
            e.DrawText(TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        Else
            e.DrawDefault = True
        End If
    End Sub

    Private Sub chkBox_KeyDown(sender As Object, e As KeyEventArgs)
        ' Enter or Space, like a mouse-down, marks the next CheckedChanged as a user toggle.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then chkBox.Tag = True
    End Sub

    Private Sub chkBox_CheckedChanged(sender As Object, e As EventArgs)
        Dim senderBox As CheckBox = DirectCast(sender, CheckBox)
        ' Only a user toggle copies the box state to every row. Tag stays True during the loop, so
        ' ItemChecked does not re-sync the box for each row, and it is cleared afterwards.
        If CBool(senderBox.Tag) = True Then
            For p As Short = 0 To lvwRecords.Items.Count - 1
                lvwRecords.Items(p).Checked = senderBox.Checked
            Next
        End If
        senderBox.Tag = False
    End Sub

    Private Sub chkBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        chkBox.Tag = True
    End Sub

    ''' <summary>
    ''' Stops at the first unchecked row. An empty list counts as all checked.
    ''' </summary>
    Private Function isAllItemsChecked() As Boolean
        For p As Short = 0 To lvwRecords.Items.Count - 1
            If lvwRecords.Items(p).Checked = False Then Return False       'Bei der ersten Checkbox die nicht ausgewaehlt ist kann abgebrochen werden
        Next
        Return True
    End Function

    Private Sub lvwRecords_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwRecords.ItemChecked
        If Not chkBox Is Nothing Then
            ' A row checked by the user updates the header box. This is skipped during the bulk
            ' update the header box itself started.
            If chkBox.Tag = False Then
                chkBox.Checked = isAllItemsChecked()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the same column toggles the sort order, while a new column starts ascending.
    ''' Assigning ListViewItemSorter sorts at once. Columns other than 0 to 2 get no new sorter, but
    ''' Col is still updated.
    ''' </summary>
    Private Sub lvwRecords_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvwRecords.ColumnClick
        'Ändern der Sortierreihenfolge
        If Sort_Order = SortOrder.Ascending Then Sort_Order = SortOrder.Descending Else Sort_Order = SortOrder.Ascending
        'Sortierreihenfolge nach Spaltenwechsel
        If Col <> e.Column Then Sort_Order = SortOrder.Ascending
        Select Case e.Column
            Case 0
                lvwRecords.ListViewItemSorter = New modListView.ListViewColumnSorter(0, Sort_Order, ListViewColumnSorter.SortTypeEnum.SorterListTag)
            Case 1
                lvwRecords.ListViewItemSorter = New modListView.ListViewColumnSorter(1, Sort_Order, ListViewColumnSorter.SortTypeEnum.SorterNum)
            Case 2
                lvwRecords.ListViewItemSorter = New modListView.ListViewColumnSorter(2, Sort_Order, ListViewColumnSorter.SortTypeEnum.SorterString)
        End Select

        Col = CShort(e.Column)
    End Sub

    Private Sub cmdPrintColorCopy_Click(sender As Object, e As System.EventArgs) Handles cmdPrintColorCopy.Click
        Dim i As Integer
        ' Copies all 20 screen curve colors into the print colors and refreshes the print color
        ' swatches.
        For i = 0 To 19
            lCurvePrintColor(i) = lCurveColor(i)
            lblPrintColor.Item(i).BackColor = ColorFromOle(lCurvePrintColor(i))
        Next
    End Sub

    Private Sub chkRecordingIntervall_CheckStateChanged(sender As Object, e As EventArgs) Handles chkRecordingIntervall.CheckStateChanged
        If bFormIsLoaded Then
            ' Stored only after loading, so the initial checkbox state is not written back.
            sGraphOptions.bRecorderIntervallOn = chkRecordingIntervall.CheckState = CheckState.Checked
        End If
    End Sub
    Private Sub chkRecordingWindow_CheckStateChanged(sender As Object, e As EventArgs) Handles chkRecordingWindow.CheckStateChanged
        If bFormIsLoaded Then
            sGraphOptions.bRecorderWindowOn = chkRecordingWindow.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub txtWindowDuration_Validating(sender As Object, e As CancelEventArgs) Handles txtWindowDuration.Validating
        Try
            ' The format allows at most 23:59:59, so "01:30:00" gives 90 minutes. A zero or
            ' unparsable value restores the stored text and cancels validation, which keeps the
            ' focus in the box.
            Dim timeResult As TimeSpan = TimeSpan.ParseExact(txtWindowDuration.Text, "hh\:mm\:ss", CultureInfo.InvariantCulture)
            If timeResult > TimeSpan.FromSeconds(0) Then
                sGraphOptions.sRecordingDuration = timeResult
            Else
                txtWindowDuration.Text = sGraphOptions.sRecordingDuration.ToString
                e.Cancel = True
            End If
        Catch
            txtWindowDuration.Text = sGraphOptions.sRecordingDuration.ToString
            e.Cancel = True
        End Try
    End Sub

    Private Sub txtIntervall_Validating(sender As Object, e As CancelEventArgs) Handles txtIntervall.Validating
        Try
            Dim timeResult As TimeSpan = TimeSpan.ParseExact(txtIntervall.Text, "hh\:mm\:ss", CultureInfo.InvariantCulture)
            ' The interval must be positive and longer than the interval duration, unless the
            ' duration is still zero. With a duration of 00:05:00, an entry of "00:03:00" is
            ' rejected.
            If (timeResult > TimeSpan.FromSeconds(0) And timeResult > sGraphOptions.sRecordingIntervallDuration) Or sGraphOptions.sRecordingIntervallDuration = TimeSpan.FromSeconds(0) Then
                sGraphOptions.sRecordingIntervall = timeResult
            Else
                txtIntervall.Text = sGraphOptions.sRecordingIntervall.ToString
                e.Cancel = True
            End If
        Catch
            txtIntervall.Text = sGraphOptions.sRecordingIntervall.ToString
            e.Cancel = True
        End Try
    End Sub
    Private Sub txtIntervallDuration_Validating(sender As Object, e As CancelEventArgs) Handles txtIntervallDuration.Validating
        Try
            Dim timeResult As TimeSpan = TimeSpan.ParseExact(txtIntervallDuration.Text, "hh\:mm\:ss", CultureInfo.InvariantCulture)
            ' The duration must be positive and shorter than the interval, unless the interval is
            ' zero.
            If (timeResult > TimeSpan.FromSeconds(0) And timeResult < sGraphOptions.sRecordingIntervall) Or sGraphOptions.sRecordingIntervall = TimeSpan.FromSeconds(0) Then
                sGraphOptions.sRecordingIntervallDuration = timeResult
            Else
                txtIntervallDuration.Text = sGraphOptions.sRecordingIntervallDuration.ToString
                e.Cancel = True
            End If
        Catch
            txtIntervallDuration.Text = sGraphOptions.sRecordingIntervallDuration.ToString
            e.Cancel = True
        End Try
    End Sub

    Private Sub dtPickerWindowStart_ValueChanged(sender As Object, e As EventArgs) Handles dtPickerWindowStart.ValueChanged
        ' The static flag stops the clamp below from re-entering this handler through the
        ' ValueChanged it raises. A past start, such as yesterday, is replaced with the current
        ' time.
        Static bAdjustingStart As Boolean
        If bFormIsLoaded AndAlso Not bAdjustingStart Then
            If dtPickerWindowStart.Value < Date.Now Then
                bAdjustingStart = True
                Try
                    dtPickerWindowStart.Value = Date.Now
                Finally
                    bAdjustingStart = False
                End Try
            End If
            sGraphOptions.sRecordingStartDate = dtPickerWindowStart.Value
        End If
    End Sub

    Private Sub txtIntervallAndDuration_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIntervall.KeyPress, txtIntervallDuration.KeyPress, txtWindowDuration.KeyPress
        ' Enter is marked handled in these single-line time boxes. Their values are checked in
        ' Validating instead.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
        End If
    End Sub

End Class
