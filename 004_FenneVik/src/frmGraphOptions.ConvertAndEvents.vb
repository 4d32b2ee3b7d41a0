Partial Friend Class frmGraphOptions
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Returns True only after the user confirms, picks a value file and the whole conversion
    ''' finishes; it returns False on cancel or error, and the error path closes any opened handles
    ''' and shows the exception.
    ''' </summary>
    Function ConvertOldRecFile() As Boolean

        Dim wRecParameterCount As Short
        Dim wFileHandle1 As Short
        Dim wFileHandle2 As Short
        Dim wFileHandle3 As Short
        Dim sLine As String = ""
        Dim sLeftString As String = ""
        Dim wIndex As Short
        Dim wPosition As Short
        Dim sFilePath As String = ""
        Dim wTimeSumFromOldFile As Double
        Dim vFields As Object
        Dim dFirstTime, dTime As Double
        Dim sOldFile As String = ""
        Try
            ConvertOldRecFile = False
            sLine = sLanguage(537) & vbCrLf
            sLine = sLine & sLanguage(538).Replace("xxx", "FenneVik") & vbCrLf
            sLine = sLine & sLanguage(539)
            If MsgBox(sLine, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, sLanguage(395)) = MsgBoxResult.Cancel Then Exit Function
            ' sOldFile is the value file that supplies Number, Min and Max entries for each
            ' parameter; if no file is chosen the function exits and returns False.
            If GetCrvFileName(sOldFile) = False Then Exit Function
            sFilePath = sRecFile.sPath & sRecFile.sFileName
            ' The new name keeps the text before the first dot, so "test.rec" becomes
            ' "test_new.rec". sRecFile.sFileName is changed before anything is written and is not
            ' restored if the conversion fails.
            sRecFile.sFileName = LeftString(sRecFile.sFileName, InStr(1, sRecFile.sFileName, ".") - 1) & "_new.rec"
            'generate new file
            wFileHandle1 = FreeFile()
            ' FreeFile is called right before each open, because it keeps returning the same
            ' number until that number is in use.
            FileOpen(wFileHandle1, sFilePath, OpenMode.Input, OpenAccess.Read)
            wFileHandle2 = FreeFile()
            FileOpen(wFileHandle2, sRecFile.sPath & sRecFile.sFileName, OpenMode.Output, OpenAccess.Write)

            'db for values
            wFileHandle3 = FreeFile()
            FileOpen(wFileHandle3, sOldFile, OpenMode.Input, OpenAccess.Read)

            'copy timestamp
            PrintLine(wFileHandle2, "[RecordingTime]")
            ' The source file's modification time stands in for the recording time and is written
            ' twice on the same line.
            WriteLine(wFileHandle2, FileDateTime(sFilePath), FileDateTime(sFilePath))
            PrintLine(wFileHandle2, "[Parameter]")
            sLine = LineInput(wFileHandle1)
            vFields = Split(sLine, vbTab)
            ' The first header field (time) and the last field are not treated as parameters; a
            ' header split into 5 fields (UBound 4) gives parameters 1 to 3.
            wRecParameterCount = UBound(vFields) - 1
            For wIndex = 1 To wRecParameterCount
                sLeftString = "Number" & Trim(wIndex - 1)
                ' The value file is searched for "Number0", "Number1" and so on, zero-based, while
                ' header fields are one-based; the text after the first "=" in sLeftString is
                ' written as an integer.
                If SearchAndGetString(wFileHandle3, sLeftString) = True Then
                    Write(wFileHandle2, CInt(RightString(sLeftString, Len(sLeftString) - InStr(1, sLeftString, "="))))
                Else
                    WriteLine(wFileHandle2, 0)
                End If
                ' Name and unit come from a header such as "Pressure [bar]": with "[" at position
                ' 10, the name is the first 8 characters, "Pressure", and the unit is the text
                ' between the brackets, "bar".
                Write(wFileHandle2, Trim(LeftString(vFields(wIndex), InStr(1, vFields(wIndex), "[") - 2)))
                Write(wFileHandle2, Trim(Mid(vFields(wIndex), InStr(1, vFields(wIndex), "[") + 1, InStr(1, vFields(wIndex), "]") - InStr(1, vFields(wIndex), "[") - 1)))

                sLeftString = "Min" & Trim(wIndex - 1)
                If SearchAndGetString(wFileHandle3, sLeftString) = True Then
                    ' sLine keeps the raw Min text because its decimal places decide the display
                    ' format written at the end of this record.
                    sLine = RightString(sLeftString, Len(sLeftString) - InStr(1, sLeftString, "="))
                    Write(wFileHandle2, TextToDouble(sLine))
                Else
                    sLine = "0"
                    WriteLine(wFileHandle2, 0)
                End If

                sLeftString = "Max" & Trim(wIndex - 1)
                If SearchAndGetString(wFileHandle3, sLeftString) = True Then
                    Write(wFileHandle2, TextToDouble(RightString(sLeftString, Len(sLeftString) - InStr(1, sLeftString, "="))))
                Else
                    WriteLine(wFileHandle2, 0)
                End If
                ' Every parameter gets the same fixed limits, -65535 and 65535.
                Write(wFileHandle2, -65535)
                Write(wFileHandle2, 65535)
                 
                ' A Min of "12.50" has its dot at position 3 and length 5, so 2 digits follow and
                ' "0.00" is written. A comma is checked only when there is no dot, and text with
                ' neither gives "0".
                wPosition = InStr(1, sLine, ".")
                If wPosition Then
                    Select Case Len(sLine) - wPosition
                        Case 1 : WriteLine(wFileHandle2, "0.0")
                        Case 2 : WriteLine(wFileHandle2, "0.00")
                        Case 3 : WriteLine(wFileHandle2, "0.000")
                    End Select
                Else
                    wPosition = InStr(1, sLine, ",")
                    If wPosition Then
                        Select Case Len(sLine) - wPosition
                            Case 1 : WriteLine(wFileHandle2, "0.0")
                            Case 2 : WriteLine(wFileHandle2, "0.00")
                            Case 3 : WriteLine(wFileHandle2, "0.000")
                        End Select
                    Else
                        WriteLine(wFileHandle2, "0")
                    End If
                End If
            Next
            PrintLine(wFileHandle2, "[Data]")
            sLine = LineInput(wFileHandle1)
            vFields = Split(sLine, vbTab)
            ' The first data row sets the time base, and its own time is rewritten as 0.000.
            dFirstTime = TextToDouble(vFields(0))
            vFields(0) = "0.000"
            wTimeSumFromOldFile = 0
            PrintLine(wFileHandle2, Join(vFields, vbTab))
            Do While Not EOF(wFileHandle1)
                sLine = LineInput(wFileHandle1)
                ' Lines without a tab are skipped, so blank or trailing text lines do not reach
                ' the output.
                If InStr(sLine, vbTab) Then
                    vFields = Split(sLine, vbTab)
                    dTime = TextToDouble(vFields(0))
                    ' A time lower than the previous row's time is treated as the source timer
                    ' wrapping at 65.535 s. Lowering the base by 65.535 keeps output times rising:
                    ' base 1.0, previous 65.500, current 0.010 gives a new base of -64.535 and an
                    ' output of 64.545.
                    If dTime < wTimeSumFromOldFile Then
                        dFirstTime -= 65.535
                    End If
                    vFields(0) = Format(dTime - dFirstTime, "0.000")
                    wTimeSumFromOldFile = dTime
                    PrintLine(wFileHandle2, Join(vFields, vbTab))
                End If
            Loop
            PrintLine(wFileHandle2, "[TotalTime]")
            ' The total time is the relative time of the last data row written, or "0.000" if only
            ' the first row was present.
            PrintLine(wFileHandle2, vFields(0))
            FileClose(wFileHandle1)
            FileClose(wFileHandle2)
            FileClose(wFileHandle3)

            sLine = sLanguage(540) & vbCrLf
            sLine = sLine & sLanguage(541) & " " & sRecFile.sFileName
            MsgBox(sLine, MsgBoxStyle.Exclamation, sLanguage(542))

            ConvertOldRecFile = True
        Catch ex As System.Exception
            ' A handle is nonzero only once FreeFile has run for it, so only files that were
            ' reached are closed.
            If wFileHandle1 <> 0 Then FileClose(wFileHandle1)
            If wFileHandle2 <> 0 Then FileClose(wFileHandle2)
            If wFileHandle3 <> 0 Then FileClose(wFileHandle3)
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Sub frmGraphOptions_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The settings are saved and applied before the hand-over array is copied, so the copy
            ' reflects the final dialog state.
            SaveIni()
            SetGraphOptions()
            vGlobalHandOver = vHandOver
            ' ReDim Preserve sizes the copy to indices 0 to 6, keeping the copied values, before
            ' slots 5 and 6 are filled.
            ReDim Preserve vGlobalHandOver(6)
            vGlobalHandOver(5) = chkRecAnimation.CheckState
            vGlobalHandOver(6) = bRecLoadData
            ' This overwrites wGlobalHandOver, including the value 5 that enables X-axis selection
            ' in the records list.
            If bColorChanged = True Then
                wGlobalHandOver = 1
            Else
                wGlobalHandOver = 0
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub lblColor_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)

        Dim wIndex As Short
        Dim Dialog As New System.Windows.Forms.ColorDialog
        Try
            ' The index tells which curve's colour label was double-clicked, and the same index
            ' selects the entry in lCurveColor.
            wIndex = lblColor.GetIndex(eventSender)
            With Dialog

                .Color = ColorFromOle(lCurveColor(wIndex))

                ' The flag is raised for the life of the colour dialog; the Finally block
                ' recomputes it from the forms still open rather than simply clearing it.
                bModalWindowActive = True
                If .ShowDialog(gfrmMain) = DialogResult.OK Then
                    ' Colours are stored as OLE values; the label and bColorChanged are updated
                    ' only when the picked colour really differs.
                    If lCurveColor(wIndex) <> ColorTranslator.ToOle(.Color) Then
                        lCurveColor(wIndex) = ColorTranslator.ToOle(.Color)
                        lblColor(wIndex).BackColor = ColorFromOle(lCurveColor(wIndex))
                        bColorChanged = True
                    End If
                End If
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        Finally
            bModalWindowActive = isModalFormsOpened()
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as lblColor_DoubleClick, but for print colours, and it leaves bColorChanged alone,
    ''' so a print colour change by itself does not make closing report changed colours.
    ''' </summary>
    Private Sub lblPrintColor_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)

        Dim wIndex As Short
        Dim Dialog As New System.Windows.Forms.ColorDialog
        Try
            wIndex = lblPrintColor.GetIndex(eventSender)
            With Dialog
                .Color = ColorFromOle(lCurvePrintColor(wIndex))

                bModalWindowActive = True
                If .ShowDialog(gfrmMain) = DialogResult.OK Then
                    If lCurvePrintColor(wIndex) <> ColorTranslator.ToOle(.Color) Then
                        lCurvePrintColor(wIndex) = ColorTranslator.ToOle(.Color)
                        lblPrintColor(wIndex).BackColor = ColorFromOle(lCurvePrintColor(wIndex))
                    End If
                End If
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        Finally
            bModalWindowActive = isModalFormsOpened()
        End Try
    End Sub

    Private Sub lvwRecords_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwRecords.ItemCheck
        Dim wIndex As Short, counter As Short
        ' ItemCheck fires before the item's Checked property changes, so the pending state is read
        ' from e.NewValue.
        Dim oItem As ListViewItem = lvwRecords.Items(e.Index)
        Try
            If bFormIsLoaded = True Then
                ' Nothing is checked or stored until the form is loaded and a recorder entry is
                ' selected; before that, the new check state is accepted as is.
                If sRecorder.wRecSelect > 0 Then ' recorder filename is selected
                    ' The item Tag is a one-based parameter number. A parameter whose record
                    ' number is not positive is forced unchecked.
                    If sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(oItem.Tag - 1) > 0 Then
                        If bLoadFromDB Then
                            ' When loading from the database, only parameters listed in
                            ' Traceparams can be checked.
                            If Traceparams.Contains(sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(oItem.Tag - 1)) = False Then
                                e.NewValue = CheckState.Unchecked
                                Exit Sub
                            End If
                        End If
                        ' In mode 5, the parameter chosen as the X axis cannot be unchecked, and
                        ' it stays selected as a curve.
                        If wGlobalHandOver = 5 Then
                            If lRecParamForCurveX = oItem.Tag - 1 Then
                                e.NewValue = CheckState.Checked
                                sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(oItem.Tag - 1) = True
                                Exit Sub
                            End If
                        End If
                        ' The count uses the pending value for the clicked item and the current
                        ' Checked state for all others, giving the number of checked items after
                        ' this change.
                        For wIndex = 0 To (lvwRecords.Items.Count - 1)
                            If wIndex = e.Index Then
                                If e.NewValue = CheckState.Checked Then
                                    counter = counter + 1
                                End If
                            ElseIf lvwRecords.Items(wIndex).Checked Then
                                counter = counter + 1
                            End If
                        Next wIndex
                        ' More than 20 checked curves is refused: a 21st check is reverted and a
                        ' message shows the limit.
                        If counter > 20 Then
                            e.NewValue = CheckState.Unchecked
                            MsgBox(Replace(sLanguage(1157), "xxx", 20), MsgBoxStyle.Exclamation, sLanguage(176))
                        Else
                            If e.NewValue = CheckState.Checked Then
                                ' The accepted state is stored per parameter in bCurveSelect of
                                ' the selected recorder entry.
                                sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(oItem.Tag - 1) = True
                            Else
                                sRecorder.sInfo(sRecorder.wRecSelect).bCurveSelect(oItem.Tag - 1) = False
                            End If
                        End If
                    Else
                        e.NewValue = CheckState.Unchecked
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    'OnColumnClickHandler()
    Private Sub lvwRecords_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles lvwRecords.MouseDown
        Try
            Dim lvstyle As FontStyle = FontStyle.Regular
            ' Choosing the X axis by clicking column 3 is only possible in mode 5.
            If wGlobalHandOver = 5 Then
                Dim wIndex As Short
                Dim info As ListViewHitTestInfo = lvwRecords.HitTest(eventArgs.Location)
                If Not info Is Nothing AndAlso Not info.Item Is Nothing Then
                    ' IndexOf returns -1 when the click hit no subitem, so such clicks never match
                    ' column 3.
                    Dim columnIndex As Integer = info.Item.SubItems.IndexOf(info.SubItem)
                    Dim wItemIndex As Integer = info.Item.Index
                    If sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(info.Item.Tag - 1) > 0 Then
                        If bLoadFromDB Then
                            If Traceparams.Contains(sRecorder.sInfo(sRecorder.wRecSelect).lRecNumber(info.Item.Tag - 1)) = False Then
                                Exit Sub
                            End If
                        End If
                        ' Only a checked item with a valid parameter, which also passes the
                        ' database filter, can become the X axis.
                        If columnIndex = 3 Then 'enable x-axis parameter: change checkmark, update column
                            If lvwRecords.Items(wItemIndex).Checked = True Then
                                ' Column 3 is cleared on every item first, so at most one row
                                ' shows the X-axis mark.
                                For wIndex = 0 To (lvwRecords.Items.Count - 1)
                                    If lvwRecords.Items(wIndex).SubItems.Count > columnIndex Then
                                        lvwRecords.Items(wIndex).SubItems(columnIndex).Text = ""
                                    Else
                                        lvwRecords.Items(wIndex).SubItems.Insert(columnIndex, New ListViewItem.ListViewSubItem(Nothing, ""))
                                    End If
                                Next wIndex
                                If lvwRecords.Items(wItemIndex).SubItems.Count > columnIndex Then
                                    If sCheckMarkActiv <> "X" Then
                                        ' When the mark is not a plain "X", it is drawn in the
                                        ' Wingdings 2 font at 6 points above the list font;
                                        ' UseItemStyleForSubItems must be False for a subitem's
                                        ' own font to show.
                                        lvwRecords.Items(wItemIndex).UseItemStyleForSubItems = False
                                        lvstyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                                        lvwRecords.Items(wItemIndex).SubItems(columnIndex).Font = New Font("Wingdings 2", sFont.wSize + 6, lvstyle, GraphicsUnit.Point, sFont.cCharset)
                                    End If
                                    lvwRecords.Items(wItemIndex).SubItems(3).Text = sCheckMarkActiv
                                Else
                                    If sCheckMarkActiv <> "X" Then
                                        lvwRecords.Items(wItemIndex).UseItemStyleForSubItems = False
                                        lvstyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                                        lvwRecords.Items(wItemIndex).SubItems.Insert(columnIndex, New ListViewItem.ListViewSubItem(Nothing, sCheckMarkActiv, lvwRecords.Items(wItemIndex).ForeColor, lvwRecords.Items(wItemIndex).BackColor, New Font("Wingdings 2", sFont.wSize + 6, lvstyle, GraphicsUnit.Point, sFont.cCharset)))
                                    Else
                                        lvwRecords.Items(wItemIndex).SubItems.Insert(columnIndex, New ListViewItem.ListViewSubItem(Nothing, sCheckMarkActiv))
                                    End If
                                End If
                                ' The zero-based parameter index stored here is what ItemCheck
                                ' uses to keep the X-axis parameter checked.
                                lRecParamForCurveX = lvwRecords.Items(wItemIndex).Tag - 1
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub optCrosshair_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim wIndex As Short

        Try
            If bFormIsLoaded = True Then
                ' Each option in the group raises this event; only the newly checked one is
                ' handled, and option 1 turns on crosshair current values.
                If eventSender.Checked Then
                    wIndex = optCrosshair.GetIndex(eventSender)
                    bGraphCrosshairCurrentValue = optCrosshair(1).Checked

                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub optCurvePaint_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim wIndex As Short

        Try
            If eventSender.Checked Then
                wIndex = optCurvePaint.GetIndex(eventSender)
                ' During form initialisation, option changes are not written to vHandOver(3);
                ' option 0 sets it to True.
                If bFormInit = False Then
                    If wIndex = 0 Then
                        vHandOver(3) = True
                    Else
                        vHandOver(3) = False
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub optHintergrund_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim wIndex As Short
        Try

            If bFormIsLoaded Then
                If eventSender.Checked Then
                    wIndex = optHintergrund.GetIndex(eventSender)
                    If bFormInit = False Then
                        ' Option 0 sets vHandOver(1) to False and any other option sets it to
                        ' True; in both cases this is assigned before the default-colour handler
                        ' runs.
                        If wIndex = 0 Then
                            vHandOver(1) = False
                            'Set fore and background colors
                            cmdDefaultColor_Click(cmdDefaultColor, New EventArgs)
                        Else
                            vHandOver(1) = True
                            'Set fore and background colors
                            cmdDefaultColor_Click(cmdDefaultColor, New EventArgs)
                        End If
                        ' A background change always counts as a colour change, so closing the
                        ' form sets wGlobalHandOver to 1.
                        bColorChanged = True
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub optParamRange_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim wIndex As Short

        Try
            If bFormIsLoaded = True Then
                If eventSender.Checked Then
                    wIndex = optParamRange.GetIndex(eventSender)
                    ' Option 0 sets vHandOver(0) to False and any other option sets it to True.
                    If wIndex = 0 Then
                        vHandOver(0) = False
                    Else
                        vHandOver(0) = True
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub tabGraphOptions_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabGraphOptions.Click

        Try
            ' Work is done only when the selected tab actually changes, because Click can fire
            ' again for the same tab.
            If tabGraphOptions.SelectedIndex <> wOldTabIndex Then 'seems graphic double paint workaround
                wOldTabIndex = tabGraphOptions.SelectedIndex
                ' The form's help keyword and navigator are copied from the selected tab, so help
                ' opened from the form matches the current tab.
                HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabGraphOptions.SelectedTab))
                HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabGraphOptions.SelectedTab))
                ' The records list is shown only on the first tab, and only when fraRecInfo is
                ' visible.
                If wOldTabIndex = 0 Then
                    lvwRecords.Visible = fraRecInfo.Visible
                Else
                    lvwRecords.Visible = False
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Class
