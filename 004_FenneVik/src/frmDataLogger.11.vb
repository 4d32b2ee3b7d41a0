Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions


Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    Dim bForced As Boolean
    Dim bNegativeValueAllowed As Boolean
    Dim bDecimalValueAllowed As Boolean
    Dim bBitValueAllowed As Boolean


    Private Sub TabsSnapshotInitialize()
        ' A zero or negative maximum for record 1 hides the snapshot tab.
        If oDataLoggerInfo.iMaxCountRecords_1 <= 0 Then
            tabSnapshotRecord.TabVisible = False
        Else
            tabSnapshotRecord.TabVisible = True
        End If


    End Sub

    'Set the current dataloger by DatalogerMainConfData index 
    Private Function GetDatalogerProperties(ByVal index As Integer) As Boolean

        GetDatalogerInfo(index)

        AllowEditConf()
    End Function
    Private Function GetDatalogerInfo(ByVal indexItemOfDataloger As Integer) As Boolean
        Dim id As Integer
        id = oMainInfoOfDatalogers.GetIdOfItemDataloger(indexItemOfDataloger)
        GetDatalogerInfo = False

        ' OrElse means loggers below version 2 are never switched on the device. For newer ones, a
        ' first element of -1 from SetCurrentDataloger aborts the switch.
        If oMainInfoOfDatalogers.DatalogerVersion < 2 OrElse Not SetCurrentDataloger(id)(0) = -1 Then

            oMainInfoOfDatalogers.SetIdDatalogerAsCurrent(indexItemOfDataloger)

            If ReadConfiguration() Then
                SetSystemCodeForDataloger(indexItemOfDataloger)

                GetDatalogerInfo = True
            End If
        End If
        ' The status text is cleared whatever the outcome.
        StatusLblInfo.Text = ""
    End Function

    ''' <summary>
    ''' Moving the column away and back fires BeforeRowColChange on the current row. bForced marks
    ''' this as a forced refresh. When already on column 1, it steps to column 2 first so the row
    ''' actually changes column.
    ''' </summary>
    Private Sub RaiseEventBeforeRowColChange()
        With FlxRecordInfo
            bForced = True
            If .Col = 1 Then
                .Col = 2
                .Col = 1
            Else
                .Col = 1
            End If

        End With

    End Sub

    Private Sub FlxConditions_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxConditions.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim col As Integer = e.NewRange.c1
        Dim row As Integer = e.NewRange.r1
        ' Rows 0 and 1 are not conditions, so the last usable row is iMaxCountConditions + 1.
        ' Selection beyond it is pinned there and the move is cancelled.
        If row > oDataLoggerInfo.iMaxCountConditions + 1 Then
            row = oDataLoggerInfo.iMaxCountConditions + 1
            flx.Row = row
            e.Cancel = True
        End If
    End Sub

    Private Sub FlxConditions_KeyDown(sender As Object, e As KeyEventArgs) Handles FlxConditions.KeyDown
        Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = grid.Row
        Dim col As Integer = grid.Col
        Dim oRecordInfo As RecordInfo
        If chkEdit.Checked Then
            ' Records are keyed "id" plus the row number in FlxRecordInfo.
            oRecordInfo = oDataRecordsNew("id" & FlxRecordInfo.Row)
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter on a later column of an empty condition row jumps to column 1 to enter
                    ' the condition number first.
                    If col > 1 And grid.GetData(row, 1) Is Nothing Then
                        grid.StartEditing(row, 1)
                    End If
                Case Keys.Delete
                    RemoveConditionFromList(oRecordInfo, FlxRecordInfo.Row, row)

            End Select
        End If
    End Sub

    Private Sub FlxParameter_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParameterinfo.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub FlxParameter_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParameterinfo.DragDrop
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim clp As Point = flx.PointToClient(New Point(e.X, e.Y))

        Dim iRow As Integer = flx.HitTest(clp.X, clp.Y).Row
        ' A drop on the header or below the rows starts at row 1.
        If iRow <= 0 Then iRow = 1

        Dim s As String = CType(e.Data.GetData(DataFormats.Text, True), String)
        Dim sa() As String = Split(s, vbNewLine)
        Dim i, j As Integer

        j = 0
        ' Drop values go into consecutive rows, never past iMaxCountParamsInRec. Copying stops at
        ' the first non-numeric line, which includes the empty line left by a trailing newline.
        For i = iRow To oDataLoggerInfo.iMaxCountParamsInRec
            If j > sa.GetUpperBound(0) Then Exit Sub

            If IsNumeric(sa(j)) Then
                If oDataRecordsNew("id" & FlxRecordInfo.Row) IsNot Nothing AndAlso Not oDataRecordsNew("id" & FlxRecordInfo.Row).oNumParams.ContainsValue(CInt(sa(j))) Then
                    ' Sends the value through the same Enter key handler as typing, so dropped
                    ' numbers get the keyboard validation.
                    FlxParameterinfo.StartEditing(i, 1)
                    CType(flx.Editor, TextBox).Text = CInt(sa(j))
                    FlxGrd_KeyDownEdit(FlxParameterinfo, New KeyEditEventArgs(i, 1, New KeyEventArgs(Keys.Enter)))

                    FlxParameterinfo.FinishEditing()

                Else
                    ' A value that is already in the record is skipped. Stepping i back reuses the
                    ' same grid row for the next value while j still advances. For example,
                    ' dropping "5, 5, 7" at row 2 when 5 is already present puts 7 in row 2.
                    i -= 1
                End If

                j += 1

            Else
                Exit Sub
            End If

        Next

    End Sub

    Private Sub cmdRestart_Click(sender As Object, e As EventArgs) Handles cmdRestart.Click
        Dim recordId As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, 0)

        RestartRecord(recordId)

    End Sub
    Private Sub RestartRecord(RecordId As Integer)

        ' "xxx" in the language text is replaced by the record id. Nothing is sent unless the user
        ' answers Yes.
        If NORROLIXMsgBox(Replace(sLanguage(1742), "xxx", RecordId) & Environment.NewLine & sLanguage(1741), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, sMessageTitle, -1) = MsgBoxResult.Yes Then
            ' A return of 0 is the success path. The entry count timer stops before the records
            ' are reloaded, and monitoring is restarted afterwards.
            If SendRestartRecordCommand(RecordId) = 0 Then
                tmrGetEntryCount.Stop()
                ClearSnapshotButtonsList()
                NORROLIXMsgBox(Replace(sLanguage(1740), "xxx", RecordId), MsgBoxStyle.Information, sMessageTitle, -1)
                GetDateLastLoadRecord()
                flxDeviceInfo.SetData(5, 1, DateToString(oDataLoggerInfo.TimeLastRecord))

                GetConfigOfRecords()
                If SetRecordsInfoInList(oDataRecords, False) Then
                    ' Selecting the same tab raises no change event, so the handler is called
                    ' directly to refresh tab 3.
                    If tabRecAdditions.SelectedIndex = 3 Then tabRecAdditions_SelectedIndexChanged(tabRecAdditions, Nothing)
                    MonitoringStartStop()
                    ' Re-fires the row change so the dependent grids reload for the current
                    ' record.
                    RaiseEventBeforeRowColChange()
                Else
                    NORROLIXMsgBox(sLanguage(2043), MsgBoxStyle.Exclamation, sMessageTitle, -1)
                End If


            Else
                NORROLIXMsgBox(Replace(sLanguage(1739), "xxx", RecordId), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, sMessageTitle, -1)
                ' On failure the configuration is read again so the screen matches the device.
                ReadConfiguration()
                MonitoringStartStop()
            End If
        End If

    End Sub

    Private Sub FlxConditions_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxConditions.BeforeEdit
        Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim style As C1.Win.C1FlexGrid.CellStyle
        grid.ComboList = Nothing
        ' Rows 0 and 1 are never editable. Editing also needs edit mode, a non-empty record row
        ' and CheckLevel(0).
        If chkEdit.Checked And e.Row > 1 And Not isCurrRowOfBasicGridEmpty() And CheckLevel(0) Then
            style = grid.GetCellStyle(e.Row, e.Col)
            If style IsNot Nothing Then
                If style.Name = "ReadOnly" Then
                    e.Cancel = True
                End If
            End If
            ' Operator and value columns open only after a condition number is present in column
            ' 1. Column 4 offers only the two language choices.
            If e.Col > 1 And grid.GetData(e.Row, 1) IsNot Nothing Then
                If e.Col = 4 Then
                    grid.ComboList = sLanguage(550) & "|" & sLanguage(552)
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub ShowResultConditions(ByVal element As RecordInfo)
        Try
            Dim RowCnt As Integer
            Dim ColumnsCnt As Integer
            RowCnt = element.ConditionsCount
            ShowDurationInConditions(element)

            ' With fewer than two conditions there is nothing to join, so the result grid is
            ' hidden.
            If RowCnt < 2 Then
                FlxConditions.Height = FlxParameterinfo.Height
                flxResultConditions.Visible = False
            Else
                flxResultConditions.Visible = True
                FlxConditions.Height = 9 * FlxConditions.Rows.DefaultSize + 2
                flxResultConditions.Height = 2 * flxResultConditions.Rows.DefaultSize + 2
                ' Rows 0 and 1 are cleared from column 1 on, keeping the label in column 0.
                flxResultConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 0, 1, 0, flxResultConditions.Cols.Count - 1)
                flxResultConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, 1, flxResultConditions.Cols.Count - 1)
                flxResultConditions.Cols(0).Width = 150
                For ColumnsCnt = 0 To flxResultConditions.Cols.Count - 1
                    flxResultConditions.Cols(ColumnsCnt).AllowEditing = False
                    flxResultConditions.Cols(ColumnsCnt).ComboList = Nothing
                    If ColumnsCnt > 0 Then
                        flxResultConditions.Cols(ColumnsCnt).Width = 20
                    End If
                Next
                Dim oKey As ConditionInfo
                ' Layout of row 0: condition i sits in column 2i-1, and the operator joining it to
                ' the previous condition sits in column 2(i-1). With three conditions, labels are
                ' in columns 1, 3 and 5, and operators in columns 2 and 4.
                For i As Integer = RowCnt To 1 Step -1
                    ' Conditions are numbered in idCondition order, not dictionary order.
                    oKey = element.oConditions.OrderBy(Function(x) x.Value.idCondition).ElementAtOrDefault(i - 1).Value
                    flxResultConditions.SetData(0, 2 * i - 1, "C" & oKey.idCondition)
                    If i > 1 Then
                        flxResultConditions.Cols(2 * (i - 1)).AllowEditing = True
                        flxResultConditions.Cols(2 * (i - 1)).ComboList = "OR|AND"
                        flxResultConditions.Cols(2 * (i - 1)).TextAlign = TextAlignEnum.CenterCenter
                        flxResultConditions.Cols(2 * (i - 1)).Width = 50
                        ' Bit &H8 of the right-hand condition of each pair selects AND when set
                        ' and OR when clear. flxResultConditions_AfterEdit writes the same bit.
                        If (oKey.iBitsConf And &H8) Then
                            flxResultConditions.SetData(0, 2 * (i - 1), "AND")
                        Else
                            flxResultConditions.SetData(0, 2 * (i - 1), "OR")
                        End If
                    End If


                Next

                For Each column As Column In flxResultConditions.Cols
                    If chkEdit.Checked Then
                        column.StyleNew.ForeColor = SystemColors.WindowText
                    Else
                        column.StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                    End If

                Next


                MakeResultConditions()
                ShowDurationInConditions(element)

            End If
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try

    End Sub
    Private Sub MakeResultConditions()
        Dim sResult As String = ""
        Dim sTemp As String

        ' Reads row 0 from column 1 and stops at the first empty cell. Condition labels and
        ' operators alternate there, so cleared trailing columns end the expression.
        For i As Integer = 1 To flxResultConditions.Cols.Count - 1
            sTemp = flxResultConditions.GetData(0, i)
            If String.IsNullOrEmpty(sTemp) Then Exit For
            sResult = sResult & sTemp & " "

        Next


        Dim matchesCollection As MatchCollection = Regex.Matches(sResult, "C")
        ' Needs at least two "C" tokens in the built text, or the index lookup throws.
        ' ShowResultConditions only calls this with two or more conditions, and the operator cells
        ' only exist in that case.
        Dim firstIndexOfC As Integer = matchesCollection(1).Index
        matchesCollection = Regex.Matches(sResult, "AND")
        Dim CountAnd = matchesCollection.Count
        Dim indexOfAndWord As Integer


        ' Each AND closes the group to its left, so the expression reads left to right. For
        ' example, "C1 OR C2 AND C3" becomes "((C1 OR C2 ) AND C3 )".
        If CountAnd > 0 Then
            indexOfAndWord = matchesCollection(0).Index
            sResult = Regex.Replace(sResult, "AND", ") AND")

            If indexOfAndWord < firstIndexOfC Then
                sResult = sResult.Remove(indexOfAndWord, ") ".Length)
                If CountAnd > 1 Then sResult = New String("(", CountAnd - 1) + sResult

                matchesCollection = Regex.Matches(sResult, "OR")
                If matchesCollection.Count > 0 Then

                    Dim indexOrWord = matchesCollection(0).Index
                    If indexOrWord > indexOfAndWord Then
                        sResult = sResult.Insert(indexOrWord - 1, ")")
                    End If
                End If
            Else
                sResult = New String("(", CountAnd) + sResult
            End If
        End If
        sResult = "(" & sResult & ")"
        flxResultConditions.Item(1, 1) = sResult

    End Sub

    Private Sub flxResultConditions_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxResultConditions.AfterEdit
        Dim CondNr As Integer
        Dim sCell As String
        Dim ConditionToggle As ConditionInfo
        sCell = "id" & FlxRecordInfo.Row
        ' The edited operator cell is followed by its condition label "C<n>". Substring(1) drops
        ' the "C" to get the id.
        CondNr = flxResultConditions.Item(e.Row, e.Col + 1).ToString.Substring(1)

        ' Changes go to oDataRecordsNew, the edited set, not to oDataRecords.
        ConditionToggle = oDataRecordsNew(sCell).oConditions.Where(Function(x) x.Value.idCondition = CondNr).ElementAtOrDefault(0).Value
        If (flxResultConditions.GetData(e.Row, e.Col) = "OR") Then
            ConditionToggle.iBitsConf = ConditionToggle.iBitsConf And Not &H8
        Else
            ConditionToggle.iBitsConf = ConditionToggle.iBitsConf Or &H8
        End If
        ConditionToggle = Nothing
        MakeResultConditions()

    End Sub
    Private Sub FlxRecordInfo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxRecordInfo.MouseClick
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
            ' Only column 5 of a non-empty record row is editable here. A click on the checkbox
            ' glyph is left to the grid; elsewhere in the cell, an immediate start and finish edit
            ' applies the click.
            If iCol = 5 And chkEdit.Checked And Not String.IsNullOrEmpty(FlxRecordInfo.Item(iRow, 1)) Then ' Only this col selected to edit "start rec after band"
                If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Checkbox Then Exit Sub
                flx.StartEditing(iRow, iCol)
                flx.FinishEditing()
            End If
        End If
    End Sub
    Private Sub FlxConditions_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles FlxConditions.KeyPressEdit

        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim ctrl = flx.Editor
        Dim oTextBox As TextBox = TryCast(ctrl, TextBox)
        If oTextBox Is Nothing Then
            e.Handled = True
            Exit Sub
        End If
        If Not CStr(e.KeyChar) Like "[A-Fa-f-0-9.," & Chr(8) & "]" Then
            e.Handled = True
        Else
            ' Minus sign only allowed at the beginning
            Select Case e.KeyChar
                Case "-"
                    If Not (bNegativeValueAllowed) Or bBitValueAllowed Then
                        e.Handled = True
                    Else

                        ' When the whole text is selected, the typed key replaces it all, so
                        ' position and duplicate checks are skipped.
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            ' A minus sign is accepted only at the start.
                            If oTextBox.SelectionStart > 0 Then e.Handled = True
                        End If
                    End If

                Case ",", "."
                    If Not (bDecimalValueAllowed) Or bBitValueAllowed Then
                        e.Handled = True
                    Else
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            ' Only one decimal separator, either dot or comma, is allowed.
                            If ContainsOfAny(oTextBox.Text, {".", ","}) Then e.Handled = True
                        End If
                    End If
                Case Chr(8)
                    e.Handled = False
                Case Else
                    ' Masked columns take hex digits.
                    If flx.Cols(e.Col).EditMask <> "" Then
                        If Not CStr(e.KeyChar) Like "[0-9A-Fa-f]" Then
                            e.Handled = True
                        End If
                    Else
                        ' In bit mode only 0 and 1 pass. The digit check below still applies.
                        If bBitValueAllowed Then
                            If Not CStr(e.KeyChar) Like "[0-1]" Then
                                e.Handled = True
                            End If
                        End If
                        If Not CStr(e.KeyChar) Like "[0-9]" Then
                            e.Handled = True
                        End If
                        ' No digit may be typed in front of an existing minus sign.
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            If (oTextBox.Text.Contains("-") And oTextBox.SelectionStart = 0) Then
                                e.Handled = True
                            End If
                        End If
                    End If

            End Select
        End If
    End Sub

    Private Sub flxEventsInRec_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles flxEventsInRecord.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = e.NewRange.r1
        ' Row 0 is the header, so rows 1 to Count map to the allowed events.
        If row > oDataLoggerInfo.oAllowedEventsInRec.Count Then
            e.Cancel = True
        End If

    End Sub
    Private Sub flxEventsInRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flxEventsInRecord.KeyPress
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = flx.Row
        Dim col As Integer = flx.Col
        Select Case Asc(e.KeyChar)
            Case Keys.Enter, Keys.Space ' Start of Editing with Enter
                ' Enter or Space acts as a double-click 5 pixels inside the current cell.
                flxEventsInRec_BeforeDoubleClick(flxEventsInRecord, New BeforeMouseDownEventArgs(New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, flx.GetCellRect(row, col).X + 5, flx.GetCellRect(row, col).Y + 5, 1)))

                e.Handled = True
        End Select
    End Sub

    Private Sub FlxParameterinfo_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxParameterinfo.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim col As Integer = e.NewRange.c1
        Dim row As Integer = e.NewRange.r1

        Dim sCell = "id" & FlxRecordInfo.Row

        If chkEdit.Checked Then
            If row > 0 And Not String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
                ' Rows past iMaxCountParamsInRec cannot be selected while editing a non-empty
                ' record.
                If row > oDataLoggerInfo.iMaxCountParamsInRec Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    Private Sub FlxParameterinfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParameterinfo.MouseDown
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        ' Parameter selection always lands in column 1.
        flx.Col = 1
    End Sub
    Private Sub FlxConditions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxConditions.MouseClick
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        If iRow <= 1 Then Exit Sub
        If flx.GetCellCheck(iRow, iCol) = CheckEnum.None Then Exit Sub
        ' Only columns 3, 6 and 8 are toggled by clicking, and only on rows that already hold a
        ' condition.
        Dim colsUserControlledByCheckbox As Integer() = {3, 6, 8}


        If chkEdit.Checked And colsUserControlledByCheckbox.Contains(iCol) And iRow > 1 And Not String.IsNullOrEmpty(flx.Item(iRow, 1)) And Not String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
            If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Checkbox Then Exit Sub
            flx.StartEditing(iRow, iCol)
            flx.FinishEditing()

        End If
    End Sub
    Private Sub Flx_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParameterinfo.GotFocus, FlxConditions.GotFocus, flxEventsInRecord.GotFocus
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        ' Keeps the selection visible while the grid has focus.
        flx.HighLight = HighLightEnum.Always

    End Sub


End Class
