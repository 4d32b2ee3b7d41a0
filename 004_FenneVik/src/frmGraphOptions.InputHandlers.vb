' Handles the input controls of the graph options form and writes what the user enters into shared
' state such as sGraphOptions, sRecorder, vHandOver and wLoadScanRate. The numeric text boxes
' commit a value when Enter is pressed. The Leave handlers of the scan-rate, time-buffer and
' save-points boxes pass a synthetic Enter key to the same KeyPress handler, so leaving a box
' commits it too. Saving a description or deleting a record changes the recorder file on disk: a
' .recdb file is changed through SQLite statements, and any other file is rebuilt through a temp
' file and then reread with GetRecorderFileInfo. ShowSelectedCurve keeps list item X tied to curve
' X, and SetNoOfCurves relies on that. Most handlers show errors in a message box instead of
' passing them on.
Option Strict Off
Option Explicit On

Imports System.Data.SQLite

Partial Friend Class frmGraphOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Select() only moves focus to the box; unlike the other Enter handlers it does not highlight
    ''' the existing text.
    ''' </summary>
    Private Sub txtDescription_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtDescription.Enter
        Try
            txtDescription.Select()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the description box is the only point here where an edited description is saved;
    ''' nothing is written while typing.
    ''' </summary>
    Private Sub txtDescription_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription.Leave
        Try
            Call CheckDescriptionChange()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves txtDescription into the selected record when it differs from the stored description.
    ''' The compare is binary, so a change of case alone counts as a change and identical text
    ''' writes nothing. bSetLastCurve matters only on the non-.recdb path, where it decides whether
    ''' the list is redrawn after the rewrite.
    ''' </summary>
    Private Sub CheckDescriptionChange(Optional ByVal bSetLastCurve As Boolean = True)
        Dim TmpFileName As String = ""
        Dim FileName As String = ""
        Dim wRecIndex As Short
        Dim wTmpFile As Short
        Dim wFile As Short

        Try
            If StrComp(txtDescription.Text, sRecorder.sInfo(sRecorder.wRecSelect).sDescription, CompareMethod.Binary) <> 0 Then

                ' .recdb files are opened as SQLite databases; any other extension takes the
                ' byte-copy path below, which depends on the seek positions held in
                ' sRecorder.sInfo.
                If Files.GetFileExtension(sRecFile.sFileName) = ".recdb" Then

                    ' Backslashes in the path become forward slashes before it goes into the
                    ' connection string, e.g. C:\Rec\a.recdb becomes C:/Rec/a.recdb.
                    Using Connection As New SQLiteConnection($"Data Source = {Replace(sRecFile.sPath + sRecFile.sFileName, "\", "/")}")
                    Connection.Open()
                    Using Cmd As SQLiteCommand = Connection.CreateCommand()

                    ' The new text goes in as the @Comment parameter, so quotes in a description
                    ' need no escaping; the row is picked by the record's lID.
                    Cmd.CommandText = $"update {DatabaseTable.RecordInfo} set Comment=@Comment where id=" + sRecorder.sInfo(sRecorder.wRecSelect).lID.ToString()
                    Cmd.Parameters.AddWithValue("@Comment", txtDescription.Text)
                    Cmd.ExecuteNonQuery()
                    Cmd.Dispose()
                    Connection.Close()
                    Connection.Dispose()
                    End Using
                    End Using

                    ' The in-memory copy changes only after ExecuteNonQuery returns, so a failed
                    ' update keeps the old description in sRecorder and the next Leave tries the
                    ' save again.
                    sRecorder.sInfo(sRecorder.wRecSelect).sDescription = txtDescription.Text

                Else

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    ' On this path the memory copy is updated first, because the rewrite below
                    ' reads the text back from sRecorder; wRecIndex keeps the selection so it can
                    ' be restored after the reread.
                    sRecorder.sInfo(sRecorder.wRecSelect).sDescription = txtDescription.Text
                    wRecIndex = sRecorder.wRecSelect
                    ' The temp file is requested for the recorder file's own folder, and the
                    ' original is later replaced by renaming it.
                    TmpFileName = Files.GetTempFile(sRecFile.sPath)
                    FileName = sRecFile.sPath & sRecFile.sFileName
                    wFile = FreeFile()

                    ' The new file is built from three pieces: source bytes from position 1 to
                    ' lSeekPosDescriptionStart, a fresh [Comment] header line with the text on the
                    ' next line, and source bytes from lSeekPosDescriptionEnd to the end. Only the
                    ' old comment section is replaced.
                    FileOpen(wFile, FileName, OpenMode.Binary, OpenAccess.Read)
                    wTmpFile = FreeFile()
                    Try
                    FileOpen(wTmpFile, TmpFileName, OpenMode.Binary, OpenAccess.Write)
                    Files.FileContentCopy(1, sRecorder.sInfo(sRecorder.wRecSelect).lSeekPosDescriptionStart, wTmpFile, wFile)
                    FilePut(wTmpFile, "[Comment]" & vbCrLf, , False)
                    FilePut(wTmpFile, sRecorder.sInfo(sRecorder.wRecSelect).sDescription & vbCrLf, , False)
                    ' VB file positions start at 1, so LOF + 1 is one past the last byte; for a
                    ' 500-byte file the copy runs up to position 501.
                    Files.FileContentCopy(sRecorder.sInfo(sRecorder.wRecSelect).lSeekPosDescriptionEnd, CInt(LOF(wFile) + 1), wTmpFile, wFile)
                    Finally
                    FileClose(wTmpFile)
                    FileClose(wFile)
                    End Try
                    Kill(FileName)
                    Rename(TmpFileName, FileName)

                    Cursor.Current = Cursors.Default
                    ' Offsets after the comment section can shift with the new text length, so the
                    ' record info is read again before it is used. The saved index is clamped to
                    ' wRecCount in case the reread yields fewer records.
                    Call GetRecorderFileInfo()
                    If bSetLastCurve Then
                        If wRecIndex > sRecorder.wRecCount Then
                            Call ShowSelectedCurve(sRecorder.wRecCount)
                        Else
                            Call ShowSelectedCurve(wRecIndex)
                        End If
                    End If
                End If

            End If
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtLoadScanRate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoadScanRate.Enter
        Try
            ' SelectAll on entry lets typed digits replace the whole value.
            txtLoadScanRate.SelectAll()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtLoadScanRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoadScanRate.Leave
        Try
            ' A synthetic Enter (Chr(13)) sent to the KeyPress handler makes leaving the box
            ' commit its value just as pressing Enter does.
            txtLoadScanRate_KeyPress(txtLoadScanRate, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub udNoOfCurves_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles udSelectCurve.Enter, udRealTimeFactor.Enter, udNoOfCurves.Enter
        ' One handler serves three up-down controls; sender says which one got focus, and the
        ' Select Case picks the control by its Name.
        Dim UpDown As System.Windows.Forms.NumericUpDown = CType(sender, System.Windows.Forms.NumericUpDown)

        Try
            GetAsyncKeyState(9) 'clear any previous tab press
            ' The text is highlighted and bTxtSelected set only when Tab is reported as pressed,
            ' so focus that arrives by mouse click leaves the text unselected.
            If GetAsyncKeyState(9) Then
                bTxtSelected = True
                Select Case Trim(UpDown.Name)
                    Case "udNoOfCurves" : udNoOfCurves.Select(0, udNoOfCurves.Text.Length)
                    Case "udSelectCurve" : udSelectCurve.Select(0, udSelectCurve.Text.Length)
                    Case "udRealTimeFactor" : udRealTimeFactor.Select(0, udRealTimeFactor.Text.Length)
                    Case Else : Exit Sub
                End Select
            End If

        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub udNoOfCurves_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles udNoOfCurves.KeyPress
        Try
            Dim KeyAscii As Short = Asc(e.KeyChar)
            Dim Data As Integer
            ' Enter stores the up-down value in vHandOver(2), which SetNoOfCurves uses as the
            ' limit of checked curves, then rewrites and highlights the shown text.
            If KeyAscii = 13 Then
                Data = CInt(udNoOfCurves.Value)
                If Data <> vHandOver(2) Then
                    vHandOver(2) = Data
                End If
                udNoOfCurves.Text = udNoOfCurves.Value
                udNoOfCurves.Select(0, udNoOfCurves.Text.Length)
            End If
            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtRealTimeFactor_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)


    End Sub

    Private Sub txtRecFileName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecFileName.Enter
        Try
            txtRecFileName.SelectAll()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtRecFileName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecFileName.Leave
    End Sub

    Private Sub txtRecScanRate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecScanRate.Enter
        Try
            txtRecScanRate.SelectAll()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtRecScanRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecScanRate.Leave
        Try
            txtRecScanRate_KeyPress(txtRecScanRate, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtRecTimeBuffer_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecTimeBuffer.Enter
        Try
            txtRecTimeBuffer.SelectAll()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enter converts the typed amount into seconds for sGraphOptions.lRecTimeBuffer, using the
    ''' unit chosen by wBufferUnitIndex, and CheckMaxRecBuffer then applies the upper limit. Any
    ''' other key reaches FormatData unchanged and passes through to the box.
    ''' </summary>
    Private Sub txtRecTimeBuffer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecTimeBuffer.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Data As Double
        Dim strHelp As String = ""

        If KeyAscii = 13 Then
            ' Zeroing KeyAscii makes FormatData mark the Enter key handled, so the text box never
            ' receives it.
            KeyAscii = 0

            ' Non-numeric text skips the assignment; the old value stays and CheckMaxRecBuffer
            ' still runs.
            If IsNumeric(txtRecTimeBuffer.Text) Then
                Data = TextToDouble(txtRecTimeBuffer.Text)
                ' Amounts below 1 are raised to 1, so 0.25 in unit 2 becomes 1, i.e. 3600 seconds.
                If Data < 1 Then
                    Data = 1
                End If
                ' The error handler is armed only from here on: a run-time error while storing the
                ' product, for example one too large for the field, jumps to NoData.
                On Error GoTo NoData
                ' Units 0 to 3 multiply by 1, 60, 3600 and 86400 (seconds, minutes, hours, days);
                ' 2 in unit 1 stores 120. Any other index leaves the value unchanged.
                Select Case wBufferUnitIndex
                    Case 0
                        sGraphOptions.lRecTimeBuffer = Data
                    Case 1
                        sGraphOptions.lRecTimeBuffer = Data * 60
                    Case 2
                        sGraphOptions.lRecTimeBuffer = Data * 3600
                    Case 3
                        sGraphOptions.lRecTimeBuffer = Data * 86400
                End Select
            End If
            Call CheckMaxRecBuffer()
            txtRecTimeBuffer.SelectAll()
        End If

        ' Normal flow jumps over NoData, so NoData is reached only through the error handler.
        GoTo FormatData

NoData:
        ' After a conversion error the buffer falls back to lMaxRecBuffer before the limit check
        ' runs.
        sGraphOptions.lRecTimeBuffer = lMaxRecBuffer
        Call CheckMaxRecBuffer()
        txtRecTimeBuffer.SelectAll()

FormatData:
        ' The possibly zeroed key is written back so that Handled suppresses Enter while other
        ' keys reach the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtRecTimeBuffer_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecTimeBuffer.Leave
        Try
            txtRecTimeBuffer_KeyPress(txtRecTimeBuffer, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub chkBinRec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBinRec.CheckStateChanged
        Try
            ' bFormIsLoaded gates the handler, so a check change made before the form is loaded
            ' writes nothing to sGraphOptions. During bFormInit the option is stored but
            ' CheckFileSize does not run.
            If Not bFormIsLoaded Then Exit Sub

            ' bBinRecActiv is stored as 1 or 0; an indeterminate check state counts as 0.
            sGraphOptions.bBinRecActiv = If(chkBinRec.CheckState = CheckState.Checked, 1, 0)
            Call CheckMaxRecBuffer()
            If Not bFormInit Then
                Call CheckFileSize()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtSavePoints_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSavePoints.Enter
        Try
            txtSavePoints.SelectAll()
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub txtSavePoints_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSavePoints.Leave
        Try
            txtSavePoints_KeyPress(txtSavePoints, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub LoadIni()
        Try
            ' The last open tab index comes from the registry, default 0, and is handed to
            ' ValueRangeChecking with the bounds 0 and the last tab index of tabGraphOptions.
            wOldTabIndex = modRegistry.GetRegistry("GraphOptions", "TabNo", 0)
            HwParameters.Parameters.ValueRangeChecking(wOldTabIndex, 0, tabGraphOptions.TabPages.Count - 1)
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub SaveIni()
        Try
            ' Stores the tab selected now under the same GraphOptions/TabNo key that LoadIni
            ' reads.
            modRegistry.SetRegistry("GraphOptions", "TabNo", tabGraphOptions.SelectedIndex)
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Brings the number of checked items toward vHandOver(2), copying each change into
    ''' bCurveSelect. Extra checked items are cleared first, then unchecked items from the last
    ''' checked one onward are checked until the count is reached or the list ends. If bShowInfo is
    ''' off, nothing changes.
    ''' </summary>
    Private Sub SetNoOfCurves()
        Dim X As Short
        Dim wSelCurveCount As Short
        Dim wLastSelectCurve As Short
        Try

            If sGraphOptions.bShowInfo Then
                ' List item X stands for curve X. The first pass keeps the first vHandOver(2)
                ' checked curves and unchecks the rest.
                For X = 0 To sRecorder.sInfo(sRecorder.wRecSelect).wRecNumberCount - 1
                    If lvwRecords.Items(X).Checked = True Then
                        wSelCurveCount = wSelCurveCount + 1
                        ' wLastSelectCurve records the last checked item seen, even one the next
                        ' lines uncheck, and stays 0 when nothing is checked.
                        wLastSelectCurve = X
                        If wSelCurveCount > vHandOver(2) Then
                            sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(X) = False
                            lvwRecords.Items(X).Checked = False
                        End If
                    End If
                Next X

                ' Filling starts at wLastSelectCurve, so unchecked items before it are never
                ' added. In a list of six or more, a limit of 3 with items 1 and 4 checked checks
                ' item 5 and stops at count 3. Items 0, 2 and 5 checked with a limit of 2 already
                ' give a count of 3, so the loop exits at once.
                For X = wLastSelectCurve To sRecorder.sInfo(sRecorder.wRecSelect).wRecNumberCount - 1
                    If wSelCurveCount < vHandOver(2) Then
                        If lvwRecords.Items(X).Checked = False Then
                            lvwRecords.Items(X).Checked = True
                            sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(X) = True
                            wSelCurveCount = wSelCurveCount + 1
                        End If
                    Else
                        Exit For
                    End If
                Next X
            Else
                Exit Sub
            End If

            lvwRecords.Refresh()
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected record after confirmation. If it is the only record, the whole recorder
    ''' file is deleted and wRecCount set to 0 instead, and ShowRecorderFileInfo updates the
    ''' display.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim TmpFileName As String = ""
        Dim FileName As String = ""
        Dim wTmpFile As Short
        Dim wFile As Short
        Dim wRecIndex As Short

        Try
            If sRecorder.wRecCount = 1 Then
                Select Case MsgBox(sLanguage(758), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, sLanguage(176))
                    Case MsgBoxResult.Yes
                        Kill(sRecFile.sPath & sRecFile.sFileName)
                        sRecorder.wRecCount = 0
                        Call ShowRecorderFileInfo()
                End Select
                Exit Sub
            End If

            ' sLanguage(759) holds the placeholder xxx, which is replaced with the 1-based record
            ' number; Str puts a leading space before positive numbers, and Trim removes it.
            Select Case MsgBox(Replace(sLanguage(759), "xxx", Trim(Str(sRecorder.wRecSelect))), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, sLanguage(176))
                Case MsgBoxResult.Yes
                    ' wRecIndex keeps the deleted record's number so that the same position, or
                    ' the new last record, can be shown after the reread.
                    wRecIndex = sRecorder.wRecSelect

                    If Files.GetFileExtension(sRecFile.sFileName) = ".recdb" Then

                        Using Connection As New SQLiteConnection($"Data Source = {Replace(sRecFile.sPath + sRecFile.sFileName, "\", "/")}")
                        Connection.Open()
                        Using Cmd As SQLiteCommand = Connection.CreateCommand()

                        ' Each record has a params table and a data table whose names are the
                        ' DatabaseTable name with the record's lID appended; both are dropped
                        ' before its RecordInfo row is deleted.
                        Cmd.CommandText = $"Drop Table {DatabaseTable.RecordParams}" + sRecorder.sInfo(sRecorder.wRecSelect).lID.ToString()
                        Cmd.ExecuteNonQuery()
                        Cmd.CommandText = $"Drop Table {DatabaseTable.RecordData}" + sRecorder.sInfo(sRecorder.wRecSelect).lID.ToString()
                        Cmd.ExecuteNonQuery()
                        Cmd.CommandText = $"Delete From {DatabaseTable.RecordInfo} Where ID=" + sRecorder.sInfo(sRecorder.wRecSelect).lID.ToString()
                        Cmd.ExecuteNonQuery()
                        Cmd.Dispose()
                        Connection.Close()
                        Connection.Dispose()
                        End Using
                        End Using

                    Else

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                        ' The new file is the old one without the selected record's byte span: the
                        ' part before its lSeekPosBegin, then everything from the next record's
                        ' lSeekPosBegin to the end.
                        TmpFileName = Files.GetTempFile(sRecFile.sPath)
                        FileName = sRecFile.sPath & sRecFile.sFileName
                        wFile = FreeFile()

                        FileOpen(wFile, FileName, OpenMode.Binary, OpenAccess.Read)
                        wTmpFile = FreeFile()
                        Try
                        FileOpen(wTmpFile, TmpFileName, OpenMode.Binary, OpenAccess.Write)
                        ' Records are numbered from 1. Deleting record 1 skips the leading copy
                        ' and deleting the last record skips the trailing one. Deleting record 2
                        ' of 3 copies from 1 to the start of record 2, then from the start of
                        ' record 3 to LOF + 1.
                        If sRecorder.wRecSelect > 1 Then
                            Call Files.FileContentCopy(1, sRecorder.sInfo(sRecorder.wRecSelect).lSeekPosBegin, wTmpFile, wFile)
                        End If
                        If sRecorder.wRecSelect < sRecorder.wRecCount Then
                            Call Files.FileContentCopy(sRecorder.sInfo(sRecorder.wRecSelect + 1).lSeekPosBegin, LOF(wFile) + 1, wTmpFile, wFile)
                        End If
                        Finally
                        FileClose(wTmpFile)
                        FileClose(wFile)
                        End Try
                        Kill(FileName)
                        Rename(TmpFileName, FileName)

                        System.Windows.Forms.Cursor.Current = Cursors.Default

                    End If

                    ' Both storage paths reread the file here. The clamp handles deleting the last
                    ' record: removing record 3 of 3 leaves wRecCount 2, so record 2 is shown.
                    Call GetRecorderFileInfo()
                    If wRecIndex > sRecorder.wRecCount Then
                        Call ShowSelectedCurve(sRecorder.wRecCount)
                    Else
                        Call ShowSelectedCurve(wRecIndex)
                    End If
            End Select
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Makes record X current and fills the labels, the up-down and the description from its sInfo
    ''' entry. For non-.recdb files it also rebuilds lvwRecords with one item per curve slot of that
    ''' record.
    ''' </summary>
    Private Sub ShowSelectedCurve(ByVal X As Integer)
        Dim Y As Integer
        Dim lstItem As System.Windows.Forms.ListViewItem
        Dim wFontStyle As System.Drawing.FontStyle = FontStyle.Regular
        Dim bEnabled As Boolean = True

        Try
            sRecorder.wRecSelect = X

            lblNoOfCurves.Text = sRecorder.wRecCount
            lblRecTime.Text = sLanguage(182) & " " & sRecorder.sInfo(sRecorder.wRecSelect).sRecDuration
            lblRecDateInfo.Text = sLanguage(181) & " " & sRecorder.sInfo(sRecorder.wRecSelect).sRecTime & "   " & sRecorder.sInfo(sRecorder.wRecSelect).sRecDate

            udSelectCurve.Value = sRecorder.wRecSelect
            udSelectCurve.Text = udSelectCurve.Value
            txtDescription.Text = sRecorder.sInfo(sRecorder.wRecSelect).sDescription

            If Files.GetFileExtension(sRecFile.sFileName) <> ".recdb" Then

                ' Sorting is reset so the items keep the order they were added in: item Y is curve
                ' Y, and SetNoOfCurves and the check-mark code below index items by that position.
                Call lvwRecords.Items.Clear()
                Sort_Order = SortOrder.Ascending
                Col = 0
                lvwRecords.ListViewItemSorter = Nothing

                ' One item per bCurveSelect slot, labelled and tagged with the 1-based curve
                ' number, so slot 0 shows as curve 1.
                For Y = 0 To UBound(sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect)
                    lstItem = lvwRecords.Items.Add(" " & sLanguage(178) & " " & Trim(Str(Y + 1)) & ":")
                    lstItem.Tag = (Y + 1)
                    bEnabled = True

                    ' A slot whose lRecNumber is above 0 shows its number and name in columns 1
                    ' and 2. With bLoadFromDB set, a number that Traceparams does not contain (as
                    ' text) marks the item disabled. Other slots get blank columns.
                    If sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(Y) > 0 Then
                        If bLoadFromDB Then
                            If Not Traceparams.Contains(CStr(sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(Y))) Then bEnabled = False
                        End If
                        ' A freshly added item holds only its main text in SubItems, so the Insert
                        ' branches are the ones taken here.
                        If lstItem.SubItems.Count > 1 Then
                            lstItem.SubItems(1).Text = sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(Y)
                        Else
                            lstItem.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(Y))))
                        End If

                        If lstItem.SubItems.Count > 2 Then
                            lstItem.SubItems(2).Text = sRecorder.sInfo(sRecorder.wRecSelect).sRecName(Y)
                        Else
                            lstItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, sRecorder.sInfo(sRecorder.wRecSelect).sRecName(Y)))
                        End If

                        ' With wGlobalHandOver 5, a blank column 3 is added to each filled item
                        ' for the check mark placed below.
                        If wGlobalHandOver = 5 Then
                            If lstItem.SubItems.Count > 3 Then
                                lstItem.SubItems(3).Text = " "
                            Else
                                lstItem.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " "))
                            End If
                        End If

                    Else

                        If lstItem.SubItems.Count > 1 Then
                            lstItem.SubItems(1).Text = " "
                        Else
                            lstItem.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " "))
                        End If
                        If lstItem.SubItems.Count > 2 Then
                            lstItem.SubItems(1).Text = " "
                        Else
                            lstItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, " "))
                        End If
                    End If

                    ' bFormIsLoaded is cleared around the Checked assignment so handlers that test
                    ' the flag ignore this programmatic change.
                    bFormIsLoaded = False
                    ' A disabled item is never checked, even when bCurveSelect is set, and it is
                    ' drawn in GrayText.
                    If sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(Y) And bEnabled Then
                        lstItem.Checked = True
                    Else
                        lstItem.Checked = False
                    End If
                    If bEnabled Then
                        lstItem.ForeColor = System.Drawing.Color.Black
                    Else
                        lstItem.ForeColor = SystemColors.GrayText
                    End If
                    bFormIsLoaded = True

                Next Y

                If wGlobalHandOver = 5 And lvwRecords.Items.Count > 0 Then
                    ' FirstOrDefault gives 0 for an empty wCurvePosition. That position becomes
                    ' lRecParamForCurveX and picks the item whose column 3 shows sCheckMarkActiv.
                    Dim wFirstCurve As Short = sRecorder.sInfo(sRecorder.wRecSelect).wCurvePosition.FirstOrDefault()
                    lRecParamForCurveX = wFirstCurve
                    If lvwRecords.Items(0).SubItems.Count > 3 Then
                        If sCheckMarkActiv <> "X" Then
                            ' UseItemStyleForSubItems must be False, or the item's style would
                            ' override the Wingdings 2 font set on the sub-item. The size is
                            ' sFont.wSize + 6, so 10 gives 16 points.
                            lvwRecords.Items(wFirstCurve).UseItemStyleForSubItems = False
                            wFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                            lvwRecords.Items(wFirstCurve).SubItems(3).Font = New System.Drawing.Font( _
                                "Wingdings 2", CSng(sFont.wSize + 6), wFontStyle, GraphicsUnit.Point, sFont.cCharset)
                        End If
                        lvwRecords.Items(wFirstCurve).SubItems(3).Text = sCheckMarkActiv
                    Else
                        ' A missing column 3 is inserted here. A plain X keeps the list's default
                        ' font; any other mark gets the Wingdings 2 font and item 0's colours.
                        If sCheckMarkActiv <> "X" Then

                            lvwRecords.Items(wFirstCurve).UseItemStyleForSubItems = False
                            wFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                            lvwRecords.Items(wFirstCurve).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem( _
                                Nothing, sCheckMarkActiv, lvwRecords.Items(0).ForeColor, lvwRecords.Items(0).BackColor, New System.Drawing.Font( _
                                    "Wingdings 2", CSng(sFont.wSize + 6), wFontStyle, GraphicsUnit.Point, sFont.cCharset)))
                        Else
                            lvwRecords.Items(wFirstCurve).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem( _
                                Nothing, sCheckMarkActiv))
                        End If
                    End If

                    ' In this mode item 0 and curve 0 are selected no matter which item carries
                    ' the mark.
                    lvwRecords.Items(0).Checked = True
                    sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(0) = True
                End If

                lvwRecords.Refresh()
                Call ColumnResize()

            End If
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Digits only; Enter (and leaving the box) takes the load scan rate, at least 1.
    ''' </summary>
    Private Sub txtLoadScanRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLoadScanRate.KeyPress
        ' Only a True result from NumericKeyPress commits the value. Text above Short.MaxValue
        ' (32767) is ignored and the previous rate shown again, while 0 becomes 1.
        If NumericKeyPress(txtLoadScanRate, eventArgs, False, False) Then
            If IsNumeric(txtLoadScanRate.Text) AndAlso Val(txtLoadScanRate.Text) <= Short.MaxValue Then
                wLoadScanRate = CShort(Math.Max(1, Val(txtLoadScanRate.Text)))
            End If
            ' The box is rewritten from the stored value, so rejected or clamped input shows what
            ' was actually kept.
            txtLoadScanRate.Text = CStr(wLoadScanRate)
            txtLoadScanRate.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Digits only; Enter takes the recording scan rate in ms (at least 1); the time-buffer maximum
    ''' depends on it and is checked again.
    ''' </summary>
    Private Sub txtRecScanRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecScanRate.KeyPress
        If NumericKeyPress(txtRecScanRate, eventArgs, False, False) Then
            If IsNumeric(txtRecScanRate.Text) Then
                ' Math.Min caps the value before CInt so a huge entry cannot overflow: 3000000000
                ' stores 2147483647, and 0 stores 1.
                sGraphOptions.lRecScanRate = CInt(Math.Max(1, Math.Min(Integer.MaxValue, Val(txtRecScanRate.Text))))
            End If
            txtRecScanRate.Text = CStr(sGraphOptions.lRecScanRate)
            CheckMaxRecBuffer()
            txtRecScanRate.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Digits only; Enter takes the number of points kept per curve (at least 1).
    ''' </summary>
    Private Sub txtSavePoints_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSavePoints.KeyPress
        If NumericKeyPress(txtSavePoints, eventArgs, False, False) Then
            If IsNumeric(txtSavePoints.Text) Then
                ' Same clamping as the recording scan rate; text that is not numeric leaves
                ' lMaxSavePoints unchanged, and the box is reset to the stored value.
                sGraphOptions.lMaxSavePoints = CInt(Math.Max(1, Math.Min(Integer.MaxValue, Val(txtSavePoints.Text))))
            End If
            txtSavePoints.Text = CStr(sGraphOptions.lMaxSavePoints)
            txtSavePoints.SelectAll()
        End If
    End Sub

End Class
