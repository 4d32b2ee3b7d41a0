' Shows and edits the records of the current data logger across several grids. Selecting a row in
' FlxRecordInfo fills the parameter, condition and event grids from the record keyed "id" & row.
' That record comes from oDataRecordsNew while chkEdit is checked, and from oDataRecords
' otherwise. The AfterEdit and LeaveEdit handlers write grid edits back into the oDataRecordsNew
' record and then refresh the record list and the tab captions. Conditions are also joined into a
' bracketed AND/OR expression in flxResultConditions, where each operator cell sets or clears bit
' &H8 of the condition after it. Key filters limit typing through flags that
' FlxConditions_StartEdit sets before each edit.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions


Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Set by RaiseEventBeforeRowColChange so that FlxRecordInfo_BeforeRowColChange redraws the
    ''' detail grids even when the row does not change. That handler clears it again.
    ''' </summary>
    Dim bForced As Boolean
    ''' <summary>
    ''' Set by FlxConditions_StartEdit for the column being edited and read by
    ''' FlxConditions_KeyPressEdit to allow or reject "-".
    ''' </summary>
    Dim bNegativeValueAllowed As Boolean
    ''' <summary>
    ''' Set with bNegativeValueAllowed and read by FlxConditions_KeyPressEdit to allow or reject "."
    ''' and ",".
    ''' </summary>
    Dim bDecimalValueAllowed As Boolean
    ''' <summary>
    ''' When True, FlxConditions_KeyPressEdit rejects "-", separators and every digit but 0 and 1.
    ''' FlxConditions_StartEdit resets it to False.
    ''' </summary>
    Dim bBitValueAllowed As Boolean


    ''' <summary>
    ''' The snapshot tab is shown only when iMaxCountRecords_1 is positive, so a value of zero or
    ''' below hides it.
    ''' </summary>
    Private Sub TabsSnapshotInitialize()
        If oDataLoggerInfo.iMaxCountRecords_1 <= 0 Then
            tabSnapshotRecord.TabVisible = False
        Else
            tabSnapshotRecord.TabVisible = True
        End If


    End Sub

    'Set the current dataloger by DatalogerMainConfData index 
    Private Function GetDatalogerProperties(ByVal index As Integer) As Boolean

        ' The Boolean result of GetDatalogerInfo is not checked, so AllowEditConf runs whether or
        ' not the configuration was read.
        GetDatalogerInfo(index)

        AllowEditConf()
    End Function
    ''' <summary>
    ''' Maps the list index to a logger id, makes that logger current, and reads its configuration.
    ''' Returns True only when ReadConfiguration succeeds and the system code has been set. The
    ''' status label is cleared on every path.
    ''' </summary>
    Private Function GetDatalogerInfo(ByVal indexItemOfDataloger As Integer) As Boolean
        Dim id As Integer
        id = oMainInfoOfDatalogers.GetIdOfItemDataloger(indexItemOfDataloger)
        GetDatalogerInfo = False

        ' OrElse short-circuits, so loggers older than version 2 skip SetCurrentDataloger. Newer
        ' ones continue only when the first element it returns is not -1.
        If oMainInfoOfDatalogers.DatalogerVersion < 2 OrElse Not SetCurrentDataloger(id)(0) = -1 Then

            oMainInfoOfDatalogers.SetIdDatalogerAsCurrent(indexItemOfDataloger)

            If ReadConfiguration() Then
                SetSystemCodeForDataloger(indexItemOfDataloger)

                GetDatalogerInfo = True
            End If
        End If
        StatusLblInfo.Text = ""
    End Function

    ''' <summary>
    ''' Forces a column change in FlxRecordInfo with bForced set, so BeforeRowColChange redraws the
    ''' detail grids for the row that is already selected. When column 1 is already current, the
    ''' selection moves to column 2 and back so that a change still happens.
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

    ''' <summary>
    ''' Keeps the selection out of rows beyond iMaxCountConditions + 1. For example, with 4 allowed
    ''' conditions the selection snaps to row 5 and the requested move is cancelled.
    ''' </summary>
    Private Sub FlxConditions_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxConditions.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim col As Integer = e.NewRange.c1
        Dim row As Integer = e.NewRange.r1
        If row > oDataLoggerInfo.iMaxCountConditions + 1 Then
            row = oDataLoggerInfo.iMaxCountConditions + 1
            flx.Row = row
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Works only in edit mode, on the record selected in FlxRecordInfo. Enter on a later column of
    ''' a row with no parameter number opens column 1 instead. Delete removes the condition of the
    ''' current row.
    ''' </summary>
    Private Sub FlxConditions_KeyDown(sender As Object, e As KeyEventArgs) Handles FlxConditions.KeyDown
        Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = grid.Row
        Dim col As Integer = grid.Col
        Dim oRecordInfo As RecordInfo
        If chkEdit.Checked Then
            oRecordInfo = oDataRecordsNew("id" & FlxRecordInfo.Row)
            Select Case e.KeyCode
                Case Keys.Enter
                    If col > 1 And grid.GetData(row, 1) Is Nothing Then
                        grid.StartEditing(row, 1)
                    End If
                Case Keys.Delete
                    RemoveConditionFromList(oRecordInfo, FlxRecordInfo.Row, row)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only text can be dropped, because DragDrop reads the dropped data as lines of parameter
    ''' numbers.
    ''' </summary>
    Private Sub FlxParameter_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParameterinfo.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Drops newline-separated parameter numbers into FlxParameterinfo, starting at the row under
    ''' the cursor. Each number is typed into the editor and committed through the Enter path of
    ''' FlxGrd_KeyDownEdit, as if entered by hand. The loop stops at the first non-numeric line,
    ''' after the last line, or at iMaxCountParamsInRec.
    ''' </summary>
    Private Sub FlxParameter_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParameterinfo.DragDrop
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim clp As Point = flx.PointToClient(New Point(e.X, e.Y))

        Dim iRow As Integer = flx.HitTest(clp.X, clp.Y).Row
        ' A hit test above the data rows or outside the cells returns 0 or -1, so the drop then
        ' starts at row 1.
        If iRow <= 0 Then iRow = 1

        Dim s As String = CType(e.Data.GetData(DataFormats.Text, True), String)
        ' A trailing newline leaves an empty last element. IsNumeric rejects it, which ends the
        ' drop.
        Dim sa() As String = Split(s, vbNewLine)
        Dim i, j As Integer

        j = 0
        For i = iRow To oDataLoggerInfo.iMaxCountParamsInRec
            ' Stops once every dropped line has been used, even if parameter rows are still free.
            If j > sa.GetUpperBound(0) Then Exit Sub

            If IsNumeric(sa(j)) Then
                ' A number the record already holds is skipped without using up a row. For
                ' example, dropping 12, 7 and 30 on row 3 of a record that holds 7 puts 12 in row
                ' 3 and 30 in row 4.
                If oDataRecordsNew("id" & FlxRecordInfo.Row) IsNot Nothing AndAlso Not oDataRecordsNew("id" & FlxRecordInfo.Row).oNumParams.ContainsValue(CInt(sa(j))) Then
                    FlxParameterinfo.StartEditing(i, 1)
                    CType(flx.Editor, TextBox).Text = CInt(sa(j))
                    FlxGrd_KeyDownEdit(FlxParameterinfo, New KeyEditEventArgs(i, 1, New KeyEventArgs(Keys.Enter)))

                    FlxParameterinfo.FinishEditing()

                Else
                    ' Stepping the loop variable back makes the next number land on the same row.
                    ' VB applies a change to the For variable in the following iteration.
                    i -= 1
                End If

                j += 1

            Else
                Exit Sub
            End If

        Next

    End Sub

    Private Sub cmdRestart_Click(sender As Object, e As EventArgs) Handles cmdRestart.Click
        ' The record id comes from column 0 of the selected record row, not from the row number.
        Dim recordId As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, 0)

        RestartRecord(recordId)

    End Sub
    ''' <summary>
    ''' Restarts one record after a Yes/No confirmation, with "xxx" in the message texts replaced by
    ''' the id. On success it reloads the last-load time and the record configuration, redraws the
    ''' list and re-selects the current row. On failure it rereads the configuration and calls
    ''' MonitoringStartStop.
    ''' </summary>
    Private Sub RestartRecord(RecordId As Integer)

        If NORROLIXMsgBox(Replace(sLanguage(1742), "xxx", RecordId) & Environment.NewLine & sLanguage(1741), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, sMessageTitle, -1) = MsgBoxResult.Yes Then
            If SendRestartRecordCommand(RecordId) = 0 Then
                ' The entry-count timer is stopped before the record data is reloaded.
                ' MonitoringStartStop is called only after the list has been redrawn.
                tmrGetEntryCount.Stop()
                ClearSnapshotButtonsList()
                NORROLIXMsgBox(Replace(sLanguage(1740), "xxx", RecordId), MsgBoxStyle.Information, sMessageTitle, -1)
                GetDateLastLoadRecord()
                ' Cell (5, 1) of flxDeviceInfo shows the time of the last load, refreshed by
                ' GetDateLastLoadRecord just before.
                flxDeviceInfo.SetData(5, 1, DateToString(oDataLoggerInfo.TimeLastRecord))

                GetConfigOfRecords()
                If SetRecordsInfoInList(oDataRecords, False) Then
                    ' When tab 3 is open, its selection handler is run again, with Nothing as the
                    ' event arguments, so that the tab shows the reloaded data.
                    If tabRecAdditions.SelectedIndex = 3 Then tabRecAdditions_SelectedIndexChanged(tabRecAdditions, Nothing)
                    MonitoringStartStop()
                    ' Re-selects the current record row so that its detail grids show the reloaded
                    ' configuration.
                    RaiseEventBeforeRowColChange()
                Else
                    NORROLIXMsgBox(sLanguage(2043), MsgBoxStyle.Exclamation, sMessageTitle, -1)
                End If


            Else
                NORROLIXMsgBox(Replace(sLanguage(1739), "xxx", RecordId), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, sMessageTitle, -1)
                ReadConfiguration()
                MonitoringStartStop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' ComboList is cleared first so that a combo from an earlier cell does not carry over. Editing
    ''' is allowed only in edit mode, below row 1, when the selected record row is not empty and
    ''' CheckLevel(0) passes.
    ''' </summary>
    Private Sub FlxConditions_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxConditions.BeforeEdit
        Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim style As C1.Win.C1FlexGrid.CellStyle
        grid.ComboList = Nothing
        If chkEdit.Checked And e.Row > 1 And Not isCurrRowOfBasicGridEmpty() And CheckLevel(0) Then
            style = grid.GetCellStyle(e.Row, e.Col)
            If style IsNot Nothing Then
                ' Cells with the "ReadOnly" style are never editable, even in edit mode.
                If style.Name = "ReadOnly" Then
                    e.Cancel = True
                End If
            End If
            If e.Col > 1 And grid.GetData(e.Row, 1) IsNot Nothing Then
                If e.Col = 4 Then
                    ' Column 4 offers the same two language texts that FlxConditions_AfterEdit
                    ' maps to Value (550) and Range (552). The list is only offered once column 1
                    ' holds a parameter.
                    grid.ComboList = sLanguage(550) & "|" & sLanguage(552)
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Lays out flxResultConditions for a record with two or more conditions. Row 0 holds
    ''' "C&lt;id&gt;" in odd columns, in idCondition order, and an AND/OR operator in the even
    ''' column before each later condition. Row 1 column 1 receives the expression built by
    ''' MakeResultConditions. For conditions 1, 2 and 3, row 0 reads C1, op, C2, op, C3 in columns 1
    ''' to 5.
    ''' </summary>
    Private Sub ShowResultConditions(ByVal element As RecordInfo)
        Try
            Dim RowCnt As Integer
            Dim ColumnsCnt As Integer
            RowCnt = element.ConditionsCount
            ShowDurationInConditions(element)

            ' With fewer than two conditions there is nothing to combine, so the result grid is
            ' hidden and the condition grid takes the full height of the parameter grid.
            If RowCnt < 2 Then
                FlxConditions.Height = FlxParameterinfo.Height
                flxResultConditions.Visible = False
            Else
                flxResultConditions.Visible = True
                ' Nine rows of default height plus 2 pixels for the condition grid, and two rows
                ' for the result grid below it.
                FlxConditions.Height = 9 * FlxConditions.Rows.DefaultSize + 2
                flxResultConditions.Height = 2 * flxResultConditions.Rows.DefaultSize + 2
                ' Rows 0 and 1 are cleared from column 1 on, so column 0 keeps its content and no
                ' labels from a record with more conditions are left over.
                flxResultConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 0, 1, 0, flxResultConditions.Cols.Count - 1)
                flxResultConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, 1, flxResultConditions.Cols.Count - 1)
                flxResultConditions.Cols(0).Width = 150
                ' Every column is first made read-only with no combo and 20 pixels wide (column 0
                ' is 150). The operator columns are opened again in the loop below.
                For ColumnsCnt = 0 To flxResultConditions.Cols.Count - 1
                    flxResultConditions.Cols(ColumnsCnt).AllowEditing = False
                    flxResultConditions.Cols(ColumnsCnt).ComboList = Nothing
                    If ColumnsCnt > 0 Then
                        flxResultConditions.Cols(ColumnsCnt).Width = 20
                    End If
                Next
                Dim oKey As ConditionInfo
                For i As Integer = RowCnt To 1 Step -1
                    ' Sorting by idCondition keeps the column order stable whatever the key order
                    ' in oConditions is.
                    oKey = element.oConditions.OrderBy(Function(x) x.Value.idCondition).ElementAtOrDefault(i - 1).Value
                    flxResultConditions.SetData(0, 2 * i - 1, "C" & oKey.idCondition)
                    If i > 1 Then
                        flxResultConditions.Cols(2 * (i - 1)).AllowEditing = True
                        flxResultConditions.Cols(2 * (i - 1)).ComboList = "OR|AND"
                        flxResultConditions.Cols(2 * (i - 1)).TextAlign = TextAlignEnum.CenterCenter
                        flxResultConditions.Cols(2 * (i - 1)).Width = 50
                        ' Bit &H8 of a condition means AND with the condition before it, so the
                        ' operator in front of condition i is read from condition i itself. The
                        ' first condition has no operator column.
                        If (oKey.iBitsConf And &H8) Then
                            flxResultConditions.SetData(0, 2 * (i - 1), "AND")
                        Else
                            flxResultConditions.SetData(0, 2 * (i - 1), "OR")
                        End If
                    End If


                Next

                ' The text colour marks the grid as editable in edit mode and uses the measurement
                ' colour otherwise.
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
            ' Any layout error is shown in a message box instead of being passed to the caller.
            MsgBox(exc.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a fully bracketed expression from row 0 of flxResultConditions, grouping from left to
    ''' right. It reads cells from column 1 up to the first empty one, for example "C1 AND C2 OR C3
    ''' ". At least two "C" labels must be present, because the second match is read unchecked.
    ''' </summary>
    Private Sub MakeResultConditions()
        Dim sResult As String = ""
        Dim sTemp As String

        For i As Integer = 1 To flxResultConditions.Cols.Count - 1
            sTemp = flxResultConditions.GetData(0, i)
            If String.IsNullOrEmpty(sTemp) Then Exit For
            sResult = sResult & sTemp & " "

        Next


        ' The index of the second condition label tells whether the first AND stands directly
        ' after the first condition. The operator words contain no "C".
        Dim matchesCollection As MatchCollection = Regex.Matches(sResult, "C")
        Dim firstIndexOfC As Integer = matchesCollection(1).Index
        matchesCollection = Regex.Matches(sResult, "AND")
        Dim CountAnd = matchesCollection.Count
        Dim indexOfAndWord As Integer


        ' Without AND, only the outer brackets are added, for example "(C1 OR C2 OR C3 )".
        If CountAnd > 0 Then
            indexOfAndWord = matchesCollection(0).Index
            ' Each AND closes the group before it. For "C1 OR C2 AND C3 " this gives "C1 OR C2 )
            ' AND C3 ".
            sResult = Regex.Replace(sResult, "AND", ") AND")

            ' An AND standing before the second label follows the first condition, so its ")"
            ' closes nothing and is removed again.
            If indexOfAndWord < firstIndexOfC Then
                sResult = sResult.Remove(indexOfAndWord, ") ".Length)
                ' The removed bracket needs no "(", so only CountAnd - 1 are added. For "C1 AND C2
                ' AND C3 " this gives "(C1 AND C2 ) AND C3 ".
                If CountAnd > 1 Then sResult = New String("(", CountAnd - 1) + sResult

                matchesCollection = Regex.Matches(sResult, "OR")
                If matchesCollection.Count > 0 Then

                    Dim indexOrWord = matchesCollection(0).Index
                    ' An OR after the leading AND closes that AND group first. "C1 AND C2 OR C3 "
                    ' becomes "(C1 AND C2) OR C3 ", with ")" inserted just before the space that
                    ' precedes OR.
                    If indexOrWord > indexOfAndWord Then
                        sResult = "(" & sResult.Insert(indexOrWord - 1, ")")
                    End If
                End If
            Else
                ' When the first operator is OR, every AND needs an opening bracket at the start.
                ' "C1 OR C2 AND C3 " becomes "(C1 OR C2 ) AND C3 ".
                sResult = New String("(", CountAnd) + sResult
            End If
        End If
        ' The outer pair of brackets encloses the whole expression, for example "((C1 AND C2) OR
        ' C3 )".
        sResult = "(" & sResult & ")"
        flxResultConditions.Item(1, 1) = sResult

    End Sub

    ''' <summary>
    ''' An operator cell sits just before the label of the condition it belongs to. Column e.Col + 1
    ''' holds "C&lt;n&gt;", so Substring(1) gives n. Choosing OR clears bit &amp;H8 of that
    ''' condition in the edited record, and choosing AND sets it. The expression is then rebuilt.
    ''' </summary>
    Private Sub flxResultConditions_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxResultConditions.AfterEdit
        Dim CondNr As Integer
        Dim sCell As String
        Dim ConditionToggle As ConditionInfo
        sCell = "id" & FlxRecordInfo.Row
        CondNr = flxResultConditions.Item(e.Row, e.Col + 1).ToString.Substring(1)

        ConditionToggle = oDataRecordsNew(sCell).oConditions.Where(Function(x) x.Value.idCondition = CondNr).ElementAtOrDefault(0).Value
        If (flxResultConditions.GetData(e.Row, e.Col) = "OR") Then
            ConditionToggle.iBitsConf = ConditionToggle.iBitsConf And Not &H8
        Else
            ConditionToggle.iBitsConf = ConditionToggle.iBitsConf Or &H8
        End If
        ConditionToggle = Nothing
        MakeResultConditions()

    End Sub
    ''' <summary>
    ''' Only column 5 of a row that holds a record reacts, and only in edit mode. A click in the
    ''' cell runs the grid's edit cycle at once, so the click goes through the same edit events as a
    ''' direct edit.
    ''' </summary>
    Private Sub FlxRecordInfo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxRecordInfo.MouseClick
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
            If iCol = 5 And chkEdit.Checked And Not String.IsNullOrEmpty(FlxRecordInfo.Item(iRow, 1)) Then ' Only this col selected to edit "start rec after band"
                If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Checkbox Then Exit Sub
                flx.StartEditing(iRow, iCol)
                flx.FinishEditing()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters characters typed into the text editor of FlxConditions. The first test admits hex
    ''' letters, digits, "-", ".", "," and backspace. Each character is then checked against the
    ''' flags set in FlxConditions_StartEdit and against the current text and selection.
    ''' </summary>
    Private Sub FlxConditions_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles FlxConditions.KeyPressEdit

        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim ctrl = flx.Editor
        Dim oTextBox As TextBox = TryCast(ctrl, TextBox)
        ' Editors that are not text boxes, such as combos, receive no typed characters at all.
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

                        ' When the whole text is selected, the key replaces it, so "-" is always
                        ' accepted in that case.
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            ' A minus sign is accepted only at the start, and only once.
                            If oTextBox.SelectionStart > 0 Or (oTextBox.Text.StartsWith("-") And oTextBox.SelectionLength = 0) Then e.Handled = True
                        End If
                    End If

                Case ",", "."
                    If Not (bDecimalValueAllowed) Or bBitValueAllowed Then
                        e.Handled = True
                    Else
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            ' Only one separator is allowed, whether "." or ",", unless typing
                            ' replaces the whole text.
                            If ContainsOfAny(oTextBox.Text, {".", ","}) Then e.Handled = True
                        End If
                    End If
                Case Chr(8)
                    e.Handled = False
                Case Else
                    ' Columns with an EditMask take hex digits. Other columns take decimal digits
                    ' only, or 0 and 1 in bit mode.
                    If flx.Cols(e.Col).EditMask <> "" Then
                        If Not CStr(e.KeyChar) Like "[0-9A-Fa-f]" Then
                            e.Handled = True
                        End If
                    Else
                        If bBitValueAllowed Then
                            If Not CStr(e.KeyChar) Like "[0-1]" Then
                                e.Handled = True
                            End If
                        End If
                        If Not CStr(e.KeyChar) Like "[0-9]" Then
                            e.Handled = True
                        End If
                        ' No digit may be typed in front of a leading minus sign.
                        If (oTextBox.SelectionLength <> oTextBox.TextLength) Then
                            If (oTextBox.Text.Contains("-") And oTextBox.SelectionStart = 0) Then
                                e.Handled = True
                            End If
                        End If
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rows below the last allowed event cannot be selected. Row n shows event n - 1 of
    ''' oAllowedEventsInRec.
    ''' </summary>
    Private Sub flxEventsInRec_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles flxEventsInRecord.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = e.NewRange.r1
        If row > oDataLoggerInfo.oAllowedEventsInRec.Count Then
            e.Cancel = True
        End If

    End Sub
    Private Sub flxEventsInRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flxEventsInRecord.KeyPress
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim row As Integer = flx.Row
        Dim col As Integer = flx.Col
        ' Asc of Enter and Space equals Keys.Enter (13) and Keys.Space (32). Either key opens the
        ' current cell through flxEventsInRec_BeforeDoubleClick, as a left click 5 pixels inside
        ' the cell would.
        Select Case Asc(e.KeyChar)
            Case Keys.Enter, Keys.Space ' Start of Editing with Enter
                flxEventsInRec_BeforeDoubleClick(flxEventsInRecord, New BeforeMouseDownEventArgs(New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, flx.GetCellRect(row, col).X + 5, flx.GetCellRect(row, col).Y + 5, 1)))

                e.Handled = True
        End Select
    End Sub

    Private Sub FlxParameterinfo_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxParameterinfo.BeforeRowColChange
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim col As Integer = e.NewRange.c1
        Dim row As Integer = e.NewRange.r1

        Dim sCell = "id" & FlxRecordInfo.Row

        ' In edit mode, with a record in the selected record row, rows past iMaxCountParamsInRec
        ' cannot be selected.
        If chkEdit.Checked Then
            If row > 0 And Not String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
                If row > oDataLoggerInfo.iMaxCountParamsInRec Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    Private Sub FlxParameterinfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParameterinfo.MouseDown
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        ' Any mouse press moves the selection to column 1, the parameter-number column, which is
        ' the only column LeaveEdit writes back.
        flx.Col = 1
    End Sub
    Private Sub FlxConditions_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxConditions.MouseClick
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        ' Rows 0 and 1 and cells without a checkbox are ignored.
        If iRow <= 1 Then Exit Sub
        If flx.GetCellCheck(iRow, iCol) = CheckEnum.None Then Exit Sub
        Dim colsUserControlledByCheckbox As Integer() = {3, 6, 8}


        ' Only the checkbox columns 3, 6 and 8 react, in edit mode, on a row with a parameter and
        ' while the selected record row holds a record. A click elsewhere in the cell runs the
        ' edit cycle, so AfterEdit stores the row.
        If chkEdit.Checked And colsUserControlledByCheckbox.Contains(iCol) And iRow > 1 And Not String.IsNullOrEmpty(flx.Item(iRow, 1)) And Not String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
            If flx.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Checkbox Then Exit Sub
            flx.StartEditing(iRow, iCol)
            flx.FinishEditing()

        End If
    End Sub
    Private Sub Flx_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParameterinfo.GotFocus, FlxConditions.GotFocus, flxEventsInRecord.GotFocus
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        ' The focused grid always shows its selection highlight. Nothing in this class turns it
        ' off again.
        flx.HighLight = HighLightEnum.Always

    End Sub



#Region " Edit handlers of the record, parameter, condition and event grids "

    ''' <summary>
    ''' Bits of ConditionInfo.iBitsConf as this form writes and reads them. &amp;H8 (AND with the
    ''' condition before) is the bit flxResultConditions_AfterEdit and ShowResultConditions use.
    ''' </summary>
    <Flags>
    Private Enum eConditionBits
        ''' <summary>
        ''' Each member is a single bit. FlxConditions_AfterEdit combines them with Or, and
        ''' SetConditionRow tests each one with And.
        ''' </summary>
        Negation = &H1
        Range = &H2
        AndOperator = &H8
        LeftLimit = &H10
        RightLimit = &H20
    End Enum



    ''' <summary>
    ''' Returns the trimmed name of a parameter number. It returns "" when the number has no index
    ''' above 0 or its slot in sParams is empty.
    ''' </summary>
    Private Shared Function ParamNameOf(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = Kommunikation.GetParamIndexOfNumber(lNumber)
        If lIndex <= 0 OrElse sParams(lIndex) Is Nothing Then Return ""
        Return Trim(sParams(lIndex).sName)
    End Function

    ''' <summary>
    ''' Parses a cell value as Double with "," treated as ".", so "1,5" and "1.5" both give 1.5.
    ''' Nothing, or text that does not parse (such as "1.234,5", which becomes "1.234.5"), gives 0.
    ''' </summary>
    Private Shared Function CellDouble(ByVal oValue As Object) As Double
        Dim fValue As Double
        If oValue Is Nothing Then Return 0
        Double.TryParse(CStr(oValue).Replace(","c, "."c), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, fValue)
        Return fValue
    End Function

    ''' <summary>
    ''' Shows the detail grids (parameters, conditions, events, snapshot settings) of the record
    ''' row the selection moves to. RaiseEventBeforeRowColChange sets bForced to refresh the
    ''' current row.
    ''' </summary>
    Private Sub FlxRecordInfo_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxRecordInfo.BeforeRowColChange
        Dim iRow As Integer = e.NewRange.r1
        ' Moves within the same row do not redraw the grids unless bForced is set.
        If iRow = e.OldRange.r1 And Not bForced Then Exit Sub
        bForced = False
        ' bForced is cleared before this range check, so a forced refresh on a fixed or missing
        ' row is dropped.
        If iRow < FlxRecordInfo.Rows.Fixed Or iRow >= FlxRecordInfo.Rows.Count Then Exit Sub

        Dim oRecords As RecordsInfo = If(chkEdit.Checked, oDataRecordsNew, oDataRecords)
        Dim element As RecordInfo = If(oRecords Is Nothing, Nothing, oRecords("id" & iRow))

        ' Clearing starts at column 1, so column 0 keeps its row labels.
        FlxParameterinfo.Clear(ClearFlags.Content, 1, 1, FlxParameterinfo.Rows.Count - 1, FlxParameterinfo.Cols.Count - 1)
        FlxConditions.Clear(ClearFlags.Content, FlxConditions.Rows.Fixed, 1, FlxConditions.Rows.Count - 1, FlxConditions.Cols.Count - 1)
        For i As Integer = FlxConditions.Rows.Fixed To FlxConditions.Rows.Count - 1
            ' UserData -1 in the type column marks a row as holding no condition.
            ' SetConditionsInList refills the rows that do.
            FlxConditions.SetUserData(i, eColNameConditions.TypeCondition, -1)
        Next

        If element IsNot Nothing Then
            ' Keys of oNumParams are grid rows. Keys outside the grid are skipped instead of
            ' raising an error.
            For Each oParam As KeyValuePair(Of Integer, Integer) In element.oNumParams
                If oParam.Key > 0 And oParam.Key < FlxParameterinfo.Rows.Count Then
                    FlxParameterinfo.SetData(oParam.Key, 1, oParam.Value)
                    FlxParameterinfo.SetData(oParam.Key, 2, ParamNameOf(oParam.Value))
                End If
            Next
            SetConditionsInList(element, True)
            SetEventsOfRecInList(element)
            ' The snapshot settings are filled only for records of snapshot type.
            If GetValueOfBits(element, eBitsConfiguration.TypeOfRecord) = eTypeRecords.SnapShot Then
                FillListSnapshotsConfig(element)
            End If
        End If
        ' Edit permissions and tab captions are updated even when the row holds no record.
        AllowEditGridsOfRec(iRow)
        SetTabsCaptions(iRow)
    End Sub

    ''' <summary>
    ''' Takes the parameter number typed in column 1 into the edited record: a known number is
    ''' stored for the row with its name in column 2, an empty or unknown number clears the row.
    ''' FlxParameterinfo_AfterEdit then removes duplicates and recalculates sizes.
    ''' </summary>
    Private Sub FlxParameterinfo_LeaveEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterinfo.LeaveEdit
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        ' Only column 1 of a data row is written back, and only in edit mode.
        If e.Row < 1 Or e.Col <> 1 Or Not chkEdit.Checked Then Exit Sub
        Dim element As RecordInfo = oDataRecordsNew("id" & FlxRecordInfo.Row)
        If element Is Nothing Then Exit Sub

        Dim lNumber As Integer
        Dim sText As String = CStr(If(flx.GetData(e.Row, 1), ""))
        ' A number is accepted only when it parses, is above 0 and NumberExist knows it. Anything
        ' else, such as "0" or text, clears the row.
        If Integer.TryParse(sText, lNumber) AndAlso lNumber > 0 AndAlso NumberExist(lNumber, Nothing) Then
            ' An unchanged number leaves the record as it is and skips FlxParameterinfo_AfterEdit.
            If element.oNumParams.ContainsKey(e.Row) AndAlso element.oNumParams(e.Row) = lNumber Then Exit Sub
            element.AddParam(e.Row, lNumber)
            flx.SetData(e.Row, 2, ParamNameOf(lNumber))
        Else
            flx.Clear(ClearFlags.Content, e.Row, 1, e.Row, flx.Cols.Count - 1)
            ' A row that held no parameter needs no removal and no recalculation.
            If Not element.oNumParams.ContainsKey(e.Row) Then Exit Sub
            element.RemoveParam(e.Row)
        End If
        FlxParameterinfo_AfterEdit(sender, e)
    End Sub

    ''' <summary>Sets which characters FlxConditions_KeyPressEdit lets into the cell being edited.</summary>
    Private Sub FlxConditions_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxConditions.StartEdit
        Select Case e.Col
            ' The compared value and the two range limits accept negative and decimal numbers.
            ' Every other column takes digits only.
            Case eColNameConditions.Value, eColNameConditions.LeftValue, eColNameConditions.RightValue
                bNegativeValueAllowed = True
                bDecimalValueAllowed = True
            Case Else
                bNegativeValueAllowed = False
                bDecimalValueAllowed = False
        End Select
        bBitValueAllowed = False
    End Sub

    ''' <summary>
    ''' Escape restores the cell, Enter finishes, Up/Down step the parameter number in column 1
    ''' (Shift 10, Ctrl 100), as FlxGrd_KeyDownEdit does for the parameter grid.
    ''' </summary>
    Private Sub FlxConditions_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxConditions.KeyDownEdit
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim oTextBox As TextBox = TryCast(flx.Editor, TextBox)
        ' Combo and checkbox editors, and edits in fixed rows, are left to the grid.
        If oTextBox Is Nothing Or e.Row < flx.Rows.Fixed Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape puts the stored cell value back into the editor without leaving edit
                ' mode.
                oTextBox.Text = CStr(If(flx.GetData(e.Row, e.Col), ""))
                oTextBox.SelectAll()
                e.Handled = True
            Case Keys.Up, Keys.Down
                If e.Col = eColNameConditions.Number Then
                    ' The full key data is passed, so Params.CheckInputNumber can see Shift and
                    ' Ctrl.
                    oTextBox.Text = CStr(Params.CheckInputNumber(oTextBox.Text, New KeyEventArgs(e.KeyData)))
                    oTextBox.SelectAll()
                    e.Handled = True
                End If
            Case Keys.Enter
                flx.FinishEditing()
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes the edited condition row into the edited record: column 1 the parameter, column 3
    ''' negation, column 4 Value or Range, column 5 the compared value, columns 6-9 the range
    ''' limits. An empty or unknown parameter number removes the condition of that row.
    ''' </summary>
    Private Sub FlxConditions_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxConditions.AfterEdit
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        If e.Row < flx.Rows.Fixed Or Not chkEdit.Checked Then Exit Sub
        Dim element As RecordInfo = oDataRecordsNew("id" & FlxRecordInfo.Row)
        If element Is Nothing Then Exit Sub

        ' A condition is found by the grid row it was entered in, not by its key.
        Dim oCondition As ConditionInfo = element.oConditions.Values.FirstOrDefault(Function(x) x.iRowOnFlxGrid = e.Row)
        Dim lNumber As Integer
        ' A value that fails to parse leaves lNumber at 0, which leads to the removal path below.
        Integer.TryParse(CStr(If(flx.GetData(e.Row, eColNameConditions.Number), "")), lNumber)

        If lNumber <= 0 OrElse Not NumberExist(lNumber, Nothing) Then
            If oCondition IsNot Nothing Then
                RemoveConditionFromList(element, FlxRecordInfo.Row, e.Row)
            Else
                flx.Clear(ClearFlags.Content, e.Row, 1, e.Row, flx.Cols.Count - 1)
            End If
            Exit Sub
        End If

        If oCondition Is Nothing Then
            ' A new condition beyond iMaxCountConditions is refused, and its row is cleared.
            If element.ConditionsCount >= oDataLoggerInfo.iMaxCountConditions Then
                flx.Clear(ClearFlags.Content, e.Row, 1, e.Row, flx.Cols.Count - 1)
                Exit Sub
            End If
            ' Takes the smallest free key. With keys 1, 2 and 4 in use, the new key is 3.
            Dim iKey As Integer = 1
            While element.oConditions.ContainsKey(iKey)
                iKey += 1
            End While
            ' The first argument is the row's place among the data rows, so the first row below
            ' the fixed rows gives 1.
            oCondition = New ConditionInfo(e.Row - flx.Rows.Fixed + 1, lNumber, 0, 0, 0)
            oCondition.iRowOnFlxGrid = e.Row
            element.AddCondition(iKey, oCondition)
            flx.SetData(e.Row, eColNameConditions.Index, "C" & oCondition.idCondition)
            flx.SetUserData(e.Row, eColNameConditions.TypeCondition, eConditionsObject.Value)
            flx.SetData(e.Row, eColNameConditions.TypeCondition, sLanguage(550))
        End If
        oCondition.iNumParam = lNumber
        flx.SetData(e.Row, eColNameConditions.Name, ParamNameOf(lNumber))

        If e.Col = eColNameConditions.TypeCondition Then
            flx.SetUserData(e.Row, eColNameConditions.TypeCondition,
                            If(CStr(flx.GetData(e.Row, e.Col)) = sLanguage(552), eConditionsObject.Range, eConditionsObject.Value))
        End If

        ' Only the AND bit is kept from before, because it is set in flxResultConditions.
        ' Negation, range and limit bits are rebuilt from the row's cells on every edit.
        Dim iBits As Integer = oCondition.iBitsConf And eConditionBits.AndOperator
        If flx.GetCellCheck(e.Row, eColNameConditions.Negation) = CheckEnum.Checked Then iBits = iBits Or eConditionBits.Negation
        If CInt(flx.GetUserData(e.Row, eColNameConditions.TypeCondition)) = eConditionsObject.Range Then
            iBits = iBits Or eConditionBits.Range
            If flx.GetCellCheck(e.Row, eColNameConditions.LeftLimit) = CheckEnum.Checked Then iBits = iBits Or eConditionBits.LeftLimit
            If flx.GetCellCheck(e.Row, eColNameConditions.RightLimit) = CheckEnum.Checked Then iBits = iBits Or eConditionBits.RightLimit
            ' A range condition stores both limits. A value condition keeps its value in
            ' fLeftValue and sets fRightValue to 0.
            oCondition.fLeftValue = CellDouble(flx.GetData(e.Row, eColNameConditions.LeftValue))
            oCondition.fRightValue = CellDouble(flx.GetData(e.Row, eColNameConditions.RightValue))
        Else
            oCondition.fLeftValue = CellDouble(flx.GetData(e.Row, eColNameConditions.Value))
            oCondition.fRightValue = 0
        End If
        oCondition.iBitsConf = iBits

        ' Redraws the expression and refreshes the record list and tab captions, so they show the
        ' changed condition.
        ShowResultConditions(element)
        UpdateInfoInRecordsList(FlxRecordInfo.Row)
        SetTabsCaptions(FlxRecordInfo.Row)
    End Sub

    ''' <summary>
    ''' Shows one condition in its grid row (the row it was entered in, else the first free row),
    ''' the inverse of FlxConditions_AfterEdit.
    ''' </summary>
    Private Sub SetConditionRow(ByVal oCondition As ConditionInfo)
        Dim flx As C1FlexGrid = FlxConditions
        Dim iRow As Integer = oCondition.iRowOnFlxGrid
        ' A stored row outside the grid is replaced by the first row whose Number cell is empty.
        ' If all rows are full, the last row is used. The chosen row is saved back into the
        ' condition.
        If iRow < flx.Rows.Fixed Or iRow >= flx.Rows.Count Then
            iRow = flx.Rows.Fixed
            While iRow < flx.Rows.Count - 1 AndAlso flx.GetData(iRow, eColNameConditions.Number) IsNot Nothing
                iRow += 1
            End While
            oCondition.iRowOnFlxGrid = iRow
        End If
        flx.SetData(iRow, eColNameConditions.Index, "C" & oCondition.idCondition)
        flx.SetData(iRow, eColNameConditions.Number, oCondition.iNumParam)
        flx.SetData(iRow, eColNameConditions.Name, ParamNameOf(oCondition.iNumParam))
        flx.SetCellCheck(iRow, eColNameConditions.Negation, If((oCondition.iBitsConf And eConditionBits.Negation) <> 0, CheckEnum.Checked, CheckEnum.Unchecked))
        ' Range conditions show both limits with their checkboxes and an empty Value cell. Value
        ' conditions show fLeftValue in the Value column.
        If (oCondition.iBitsConf And eConditionBits.Range) <> 0 Then
            flx.SetUserData(iRow, eColNameConditions.TypeCondition, eConditionsObject.Range)
            flx.SetData(iRow, eColNameConditions.TypeCondition, sLanguage(552))
            flx.SetData(iRow, eColNameConditions.Value, "")
            flx.SetCellCheck(iRow, eColNameConditions.LeftLimit, If((oCondition.iBitsConf And eConditionBits.LeftLimit) <> 0, CheckEnum.Checked, CheckEnum.Unchecked))
            flx.SetCellCheck(iRow, eColNameConditions.RightLimit, If((oCondition.iBitsConf And eConditionBits.RightLimit) <> 0, CheckEnum.Checked, CheckEnum.Unchecked))
            flx.SetData(iRow, eColNameConditions.LeftValue, CStr(oCondition.fLeftValue))
            flx.SetData(iRow, eColNameConditions.RightValue, CStr(oCondition.fRightValue))
        Else
            flx.SetUserData(iRow, eColNameConditions.TypeCondition, eConditionsObject.Value)
            flx.SetData(iRow, eColNameConditions.TypeCondition, sLanguage(550))
            flx.SetData(iRow, eColNameConditions.Value, CStr(oCondition.fLeftValue))
        End If
    End Sub

    ''' <summary>
    ''' Shows the events of a record in flxEventsInRecord, one row per allowed event (the inverse of
    ''' flxEventsInRec_AfterEdit): column 1 on/off, column 2 the event name, or for a custom event a
    ''' "number name" list of the parameters (style csCombo), column 3 its edge, column 4 its mask.
    ''' </summary>
    Private Sub SetEventsOfRecInList(ByVal element As RecordInfo)
        Dim flx As C1FlexGrid = flxEventsInRecord
        Dim sParamList As String = Nothing
        flx.BeginUpdate()
        Try
            ' The grid grows to one row per allowed event plus the header row, and is never made
            ' smaller.
            If flx.Rows.Count < oDataLoggerInfo.oAllowedEventsInRec.Count + 1 Then flx.Rows.Count = oDataLoggerInfo.oAllowedEventsInRec.Count + 1
            For i As Integer = 0 To oDataLoggerInfo.oAllowedEventsInRec.Count - 1
                Dim iRow As Integer = i + 1
                Dim idEvent As Integer = oDataLoggerInfo.oAllowedEventsInRec(i)
                Dim oEvent As RecordInfo.EventsRecord = If(element Is Nothing, Nothing, element.ItemEvent(idEvent))
                ' Column 0 holds the 1-based position in oAllowedEventsInRec, which
                ' flxEventsInRec_AfterEdit reads back to find the event id.
                flx.SetData(iRow, 0, iRow)
                flx.SetCellCheck(iRow, 1, If(oEvent IsNot Nothing AndAlso oEvent.bState, CheckEnum.Checked, CheckEnum.Unchecked))
                ' Ids above DatalogerSettings.MaxIdEvents are custom events bound to a parameter.
                ' Lower ids are built-in events shown by name.
                If idEvent > DatalogerSettings.MaxIdEvents Then
                    ' The parameter list is built once per call, only when a custom row needs it.
                    ' It leaves out numbers of 0 or below and parameters above wAktLevel. "|" in
                    ' names is replaced by "/" because "|" separates the combo items.
                    If sParamList Is Nothing Then
                        Dim sb As New System.Text.StringBuilder
                        For Each p As Kommunikation.Parameter In sParams
                            If p Is Nothing OrElse p.lNumber <= 0 OrElse p.wLevel > wAktLevel Then Continue For
                            sb.Append("|"c).Append(p.lNumber).Append(" "c).Append(Trim(p.sName).Replace("|", "/"))
                        Next
                        sParamList = sb.ToString
                    End If
                    ' Each row gets its own named style, reused on later calls, so that it can
                    ' carry its own combo list.
                    Dim style As CellStyle = If(flx.Styles.Contains("csCombo" & iRow), flx.Styles("csCombo" & iRow), flx.Styles.Add("csCombo" & iRow))
                    style.ComboList = sParamList
                    flx.SetCellStyle(iRow, 2, style)
                    If oEvent IsNot Nothing AndAlso oEvent.ParamNumber > 0 Then
                        flx.SetData(iRow, 2, oEvent.ParamNumber & " " & ParamNameOf(oEvent.ParamNumber))
                        flx.SetData(iRow, 3, If(oEvent.iActivationType = 1, sFallingEdge, sRisingEdge))
                        ' A mask of 0 is shown as an empty cell. Any other mask is shown in hex.
                        flx.SetData(iRow, 4, If(oEvent.Mask <> 0, Hex(oEvent.Mask), Nothing))
                    Else
                        flx.SetData(iRow, 2, sCustomEvent)
                        flx.SetData(iRow, 3, Nothing)
                        flx.SetData(iRow, 4, Nothing)
                    End If
                Else
                    ' Built-in ids with no EventsInRec name are shown as their number.
                    flx.SetData(iRow, 2, If([Enum].IsDefined(GetType(EventsInRec), idEvent), [Enum].GetName(GetType(EventsInRec), idEvent), CStr(idEvent)))
                End If
            Next
        Finally
            ' EndUpdate runs in Finally, so the grid redraws even if filling fails.
            flx.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Writes an edited event row into the edited record: column 1 switches the event on or off,
    ''' column 2 names the parameter of a custom event (empty removes it), column 3 the edge
    ''' (sRisingEdge 0, sFallingEdge 1) and column 4 the hex mask.
    ''' </summary>
    Private Sub flxEventsInRec_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxEventsInRecord.AfterEdit
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        If e.Row < flx.Rows.Fixed Or e.Row > oDataLoggerInfo.oAllowedEventsInRec.Count Then Exit Sub
        Dim element As RecordInfo = oDataRecordsNew("id" & FlxRecordInfo.Row)
        If element Is Nothing Then Exit Sub

        ' Column 0 holds the 1-based position, so 1 is subtracted to index oAllowedEventsInRec.
        Dim idEvent As Integer = oDataLoggerInfo.oAllowedEventsInRec(CInt(flx(e.Row, 0)) - 1)
        Dim bCustom As Boolean = idEvent > DatalogerSettings.MaxIdEvents
        Dim bChecked As Boolean = flx.GetCellCheck(e.Row, 1) = CheckEnum.Checked
        ' Any edge text other than sFallingEdge, including an empty cell, is stored as rising edge
        ' (0).
        Dim iActivation As Integer = If(CStr(flx.GetData(e.Row, 3)) = sFallingEdge, 1, 0)
        Dim iMask As Integer = 0
        Dim sMask As String = CStr(If(flx.GetData(e.Row, 4), "")).Trim
        ' The "&H" and "0x" prefixes are stripped before parsing the mask as hex, so "&H1F" gives
        ' 31. Text that does not parse leaves the mask at 0.
        If sMask <> "" Then Integer.TryParse(sMask.Replace("&H", "").Replace("0x", ""), Globalization.NumberStyles.HexNumber, Nothing, iMask)

        Dim oEvent As RecordInfo.EventsRecord = element.ItemEvent(idEvent)
        If bCustom Then
            Dim sName As String = CStr(If(flx.GetData(e.Row, 2), ""))
            ' An empty name, or the sCustomEvent text, removes the custom event and clears its
            ' row.
            If sName = "" Or sName = sCustomEvent Then
                element.RemoveEvent(idEvent, True)
                flx.SetCellCheck(e.Row, 1, CheckEnum.Unchecked)
                flx.SetData(e.Row, 3, Nothing)
                flx.SetData(e.Row, 4, Nothing)
            Else
                ' Choosing another parameter for an existing custom event removes the old event,
                ' and it is created again below.
                If e.Col = 2 AndAlso oEvent IsNot Nothing Then
                    element.RemoveEvent(idEvent, True)
                    oEvent = Nothing
                End If
                If oEvent Is Nothing Then
                    ' A newly chosen parameter switches the event on, and an empty edge cell
                    ' defaults to rising edge.
                    If e.Col = 2 Then bChecked = True : flx.SetCellCheck(e.Row, 1, CheckEnum.Checked)
                    If flx.GetData(e.Row, 3) Is Nothing Then flx.SetData(e.Row, 3, sRisingEdge)
                    oEvent = element.AddEventsRecord(idEvent, sName, iActivation, iMask)
                End If
                ' The result of AddEventsRecord is checked for Nothing before the current edge,
                ' mask and on/off state are copied in.
                If oEvent IsNot Nothing Then
                    oEvent.iActivationType = iActivation
                    oEvent.Mask = iMask
                    oEvent.bState = bChecked
                End If
            End If
        Else
            ' A checked built-in event is added when it is new, or restored when it already
            ' exists. An unchecked one is removed.
            If bChecked Then
                If oEvent Is Nothing Then
                    element.AddEventsRecord(idEvent)
                Else
                    element.RestoreEvent(idEvent)
                End If
            Else
                element.RemoveEvent(idEvent)
            End If
        End If

        ' Refreshes the record list and tab captions, so they show the changed events.
        UpdateInfoInRecordsList(FlxRecordInfo.Row)
        SetTabsCaptions(FlxRecordInfo.Row)
    End Sub

#End Region

End Class
