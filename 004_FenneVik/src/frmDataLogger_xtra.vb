' Drives the data logger form's configuration grids and the polling of record occupancy.
' ReadConfiguration loads the logger and record settings into the grids, and InitializeGrids
' switches their colours and focus between edit and read-only mode. The BeforeDoubleClick handlers
' decide which cells may be edited from chkEdit, the user level and the allowed-events list that
' GetAllowedEventsInRec builds. The tmrGetEntryCount timer calls Monitor, but only while not
' editing and online. Monitor writes each record's occupancy into column 9 of FlxRecordInfo and
' refreshes the snapshot tab.
Imports AS_module
Imports System.Text.RegularExpressions
Imports System.Threading
Imports HwParameters.Params

Partial Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements IMethodByName

    ''' <summary>
    ''' Edge texts that a double-click on column 3 of the events grid toggles between. Any text
    ''' other than the rising-edge text turns into the rising edge.
    ''' </summary>
    Private Const sRisingEdge As String = "0 -> 1"
    Private Const sFallingEdge As String = "1 -> 0"

#Region "Form 'Download'"
    ''' <summary>
    ''' Edit mode draws the text of all five grids in the window text colour and gives a light focus
    ''' rectangle only to the record, conditions and snapshot grids. It also adds the second
    ''' language text to the frame caption in parentheses. Read-only mode turns off dropping on the
    ''' parameter grid, removes every focus rectangle and paints the text in the measured-parameter
    ''' colour.
    ''' </summary>
    Private Sub InitializeGrids(ByVal bEditMode As Boolean)
        If bEditMode Then 'edit mode
            For Each flx As C1.Win.C1FlexGrid.C1FlexGrid In {FlxRecordInfo, FlxParameterinfo, FlxConditions, flxEventsInRecord, flxSnapShotsConfig}
                For Each col As C1.Win.C1FlexGrid.Column In flx.Cols
                    col.StyleNew.ForeColor = System.Drawing.SystemColors.WindowText
                Next
            Next
            FlxRecordInfo.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
            FlxConditions.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
            flxSnapShotsConfig.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
            Me.fraConfInfo.Text = sLanguage(1727) & " (" & sLanguage(1992) & ")"
        Else
            Me.FlxParameterinfo.DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
            For Each flx As C1.Win.C1FlexGrid.C1FlexGrid In {FlxRecordInfo, FlxParameterinfo, FlxConditions, flxEventsInRecord, flxSnapShotsConfig}
                flx.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                For Each col As C1.Win.C1FlexGrid.Column In flx.Cols
                    col.StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                Next
            Next
            Me.fraConfInfo.Text = sLanguage(1727)
        End If

    End Sub

    ''' <summary>
    ''' Returns False without a message when the common logger info cannot be read, and with a
    ''' message when the records cannot be placed in the list. Recalculating sizes, monitoring and
    ''' raising the row-change event happen only after the lists are filled, because each of them
    ''' reads the filled lists.
    ''' </summary>
    Private Function ReadConfiguration() As Boolean
        If GetCommonInfoLogger() Then
            GetConfigOfRecords()
            Call MakeListOfMemoryInfo()
            SetDeviceInfoInList(oDataLoggerInfo, True)
            If (SetRecordsInfoInList(oDataRecords, True)) Then
                RecalcRecordSize()
                MonitoringStartStop()
                RaiseEventBeforeRowColChange()
                Return True
            Else
                NORROLIXMsgBox(sLanguage(2043), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sMessageTitle, -1)
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Editing is allowed only in edit mode, on condition rows 2 to iMaxCountConditions + 1 (a
    ''' maximum of 4 gives rows 2..5), with a non-empty current row in the basic grid and at level
    ''' 0. Because And does not short-circuit, isCurrRowOfBasicGridEmpty and CheckLevel run on every
    ''' double-click.
    ''' </summary>
    Private Sub FlxConditions_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxConditions.BeforeDoubleClick
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        If chkEdit.Checked And iRow > 1 And iRow <= oDataLoggerInfo.iMaxCountConditions + 1 And Not isCurrRowOfBasicGridEmpty() And CheckLevel(0) Then
            ' If the row has no parameter code yet, focus moves to column 1 so that a parameter is
            ' picked before any operand.
            If iCol > 1 And flx.GetData(iRow, 1) Is Nothing Then
                iCol = 1
                flx.Col = iCol
            End If
            Select Case iCol
                ' Operand cells whose style is named "ReadOnly" cancel the double-click; the
                ' others open the editor.
                Case 5, 7, 9 'operands
                    If flx.GetCellStyle(iRow, iCol) IsNot Nothing AndAlso flx.GetCellStyle(iRow, iCol).Name = "ReadOnly" Then
                        e.Cancel = True
                    Else
                        flx.StartEditing(iRow, iCol)
                    End If
                Case 1 ' parameter codes
                    flx.StartEditing(iRow, iCol)
                ' Relation and logic columns neither cancel nor start editing here, so the grid's
                ' default double-click handling goes ahead.
                Case 6 ' relations
                Case 8 ' logic op
            End Select
        Else
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Only hits on a cell or a row-resize zone are handled. Rows past the allowed-events count,
    ''' and every case outside the listed columns, are cancelled.
    ''' </summary>
    Private Sub flxEventsInRec_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxEventsInRecord.BeforeDoubleClick
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim iRow As Integer = flx.HitTest(e.X, e.Y).Row
        Dim iCol As Integer = flx.HitTest(e.X, e.Y).Column
        If flx.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell Or flx.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.RowResize Then
            If iRow > oDataLoggerInfo.oAllowedEventsInRec.Count Then
                e.Cancel = True
            Else
                If chkEdit.Checked And CheckLevel(0) Then
                    Select Case iCol
                        Case 1 'icon columns
                            Dim iIdEvent As Int32 = 0
                            ' The number in column 0 is the 1-based position of the row's event in
                            ' oAllowedEventsInRec.
                            iIdEvent = oDataLoggerInfo.oAllowedEventsInRec(flx(iRow, 0) - 1)

                            ' And/AndAlso bind tighter than Or, so a toggle goes ahead in three
                            ' cases. The first is an unchecked row whose pending record exists and
                            ' has fewer active events than iMaxCountEventsInRec. The second is any
                            ' custom event (id above MaxIdEvents). The third is a checked row,
                            ' which may always be unchecked. With a limit of 3 and 3 already
                            ' active, a standard unchecked row is ignored.
                            If flx.GetCellCheck(iRow, 1) = C1.Win.C1FlexGrid.CheckEnum.Unchecked And Not oDataRecordsNew.Item("id" & FlxRecordInfo.Row) Is Nothing AndAlso oDataRecordsNew.Item("id" & FlxRecordInfo.Row).ActiveEventsInRecCount < oDataLoggerInfo.iMaxCountEventsInRec Or
                               iIdEvent > DatalogerSettings.MaxIdEvents Or
                               flx.GetCellCheck(iRow, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                                ' A click right on the checkbox is left to the grid's own toggle.
                                ' Elsewhere in the cell, the start/finish editing cycle on column
                                ' 1 runs the grid's edit handlers for that row.
                                If Not flx.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Checkbox Then
                                    If flx.GetCellStyle(iRow, 2) IsNot Nothing AndAlso flx.GetCellStyle(iRow, 2).Name.Contains("csCombo") Then
                                        ' A combo row with no event chosen, or still showing
                                        ' sCustomEvent, cannot be toggled.
                                        If String.IsNullOrEmpty(flx.GetData(iRow, 2)) Or flx.GetData(iRow, 2) = sCustomEvent Then
                                            e.Cancel = True
                                        Else
                                            flx.StartEditing(iRow, 1)
                                            flx.FinishEditing()
                                        End If
                                    Else
                                        flx.StartEditing(iRow, 1)
                                        flx.FinishEditing()
                                    End If
                                End If
                            End If
                        ' The event column can only be edited on rows styled as combo.
                        Case 2
                            If flx.GetCellStyle(iRow, 2) IsNot Nothing AndAlso flx.GetCellStyle(iRow, 2).Name.Contains("csCombo") Then
                                flx.StartEditing(iRow, 2)
                            Else
                                e.Cancel = True
                            End If
                        Case 3 'BYTE col
                            If flx.GetCellStyle(iRow, 2) IsNot Nothing AndAlso flx.GetCellStyle(iRow, 2).Name.Contains("csCombo") Then
                                If String.IsNullOrEmpty(flx.GetData(iRow, 2)) Or flx.GetData(iRow, 2) = sCustomEvent Then
                                    e.Cancel = True
                                Else
                                    'edit edge
                                    If flx.Item(iRow, iCol) = sRisingEdge Then
                                        flx.Item(iRow, iCol) = sFallingEdge
                                    Else
                                        flx.Item(iRow, iCol) = sRisingEdge
                                    End If
                                    flx.StartEditing(iRow, 3)
                                    flx.FinishEditing()
                                End If
                            Else
                                e.Cancel = True
                            End If
                        ' The value column opens only when the chosen combo text starts with
                        ' digits naming a parameter whose value is hex. For "12 Speed" the pattern
                        ' ^\d* gives "12". Text without leading digits gives an empty match,
                        ' TryParse fails and the double-click is cancelled.
                        Case 4
                            Dim iParam As Integer
                            Dim sParamCode As String = flx.GetData(iRow, 2)
                            If flx.GetCellStyle(iRow, 2) IsNot Nothing AndAlso flx.GetCellStyle(iRow, 2).Name.Contains("csCombo") Then
                                If Not String.IsNullOrEmpty(sParamCode) AndAlso Integer.TryParse(Regex.Match(sParamCode, "^\d*").Value, iParam) Then ' param was selected 
                                    If Not Params.GetParamInfo(Kommunikation.sParams, iParam).bHexValue Then 'value of param is not HEX
                                        e.Cancel = True
                                    Else
                                        flx.StartEditing(iRow, 4)
                                    End If
                                Else
                                    e.Cancel = True
                                End If
                            Else
                                e.Cancel = True
                            End If
                        Case Else
                            e.Cancel = True
                    End Select
                Else
                    e.Cancel = True
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving any of these grids hides the selection highlight and clears bFlxGrdOut.
    ''' </summary>
    Private Sub FlxGrid_LostFocus(sender As Object, e As EventArgs) Handles FlxParameterinfo.LostFocus, FlxConditions.LostFocus, flxEventsInRecord.LostFocus
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        flx.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        bFlxGrdOut = False
    End Sub

    ''' <summary>
    ''' Left and Right are swallowed so the parameter grid cannot change column with the arrow keys.
    ''' </summary>
    Private Sub FlxParameterinfo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FlxParameterinfo.KeyDown
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Select Case e.KeyCode
            Case Keys.Left, Keys.Right
                e.Handled = True
            Case Keys.Delete
                ' Delete works only in edit mode, on a record row with a value in column 1, and on
                ' a parameter row whose current cell is not empty.
                If chkEdit.Checked And Not String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
                    If flx.Row > 0 And Not String.IsNullOrEmpty(flx.Item(flx.Row, flx.Col)) Then 'new paramter was chosen
                        ' The row's contents from column 1 on are cleared, and the parameter at
                        ' that row is removed from the pending record. The removal must come
                        ' before the list update, the size recalculation and the duration in
                        ' column 4, because all of them read oDataRecordsNew.
                        flx.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, flx.Row, 1, flx.Row, flx.Cols.Count - 1)
                        Me.oDataRecordsNew.Item("id" & FlxRecordInfo.Row).RemoveParam(flx.Row)
                        UpdateInfoInRecordsList(FlxRecordInfo.Row)
                        RecalcRecordSize()
                        With FlxRecordInfo
                            .SetData(.Row, 4, ConvertDurationToDHMS(Me.oDataRecordsNew.Item("id" & .Row).CalcDurationbyRecord))
                            Call SetTabsCaptions(.Row)
                        End With
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The editor's MaxLength is the digit count of lAktMaxNumber, so 9999 allows 4 characters. An
    ''' empty ContextMenu replaces the text box's default menu.
    ''' </summary>
    Private Sub FlxParameterinfo_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterinfo.SetupEditor
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim vNew As System.Windows.Forms.Control = flx.Editor
        Dim iRow As Int16 = flx.Row
        Dim tbNew As TextBox = CType(vNew, TextBox)
        tbNew.MaxLength = lAktMaxNumber.ToString.Length
        If tbNew Is Nothing Then Return
        tbNew.ContextMenu = New System.Windows.Forms.ContextMenu
    End Sub

    ''' <summary>
    ''' Polling is skipped when there are no records, while editing, or while offline.
    ''' </summary>
    Private Sub tmrGetEntryCount_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGetEntryCount.Tick
        If oDataRecords.Length > 0 And chkEdit.CheckState = CheckState.Unchecked And Kommunikation.bOnline Then
            Monitor()
        End If
    End Sub

    ''' <summary>
    ''' iOldLastAddressRecord is declared once per call. The first record with false data sets the
    ''' dot count, and every later record in the same pass reuses it. The loop stops as soon as
    ''' bTimeOut is set.
    ''' </summary>
    Private Sub Monitor()
        Dim iOldLastAddressRecord As Integer?
        For Each rec As RecordInfo In oDataRecords
            If bTimeOut Then Return

            Dim oSizeRecordNew As Tuple(Of Int32, Int32, Int32, Int32) = New Tuple(Of Int32, Int32, Int32, Int32)(0, 0, 0, 0)
            Dim oSizeRecord As Tuple(Of Int32, Int32, Int32) = New Tuple(Of Int32, Int32, Int32)(0, 0, 0)
            Dim isExistFalseData As Boolean = False
            ' From protocol 5 on, Item2 is a raw fill value scaled to 65535. 32768 gives
            ' 32768/65535*100 = 50.00076, rounded to 50.001. Bit 0 of Item1 drives the dot marker
            ' and bit 1 sets the record's false-data flag.
            If oDataLoggerInfo.iVersOfProtocol > 4 Then
                oSizeRecordNew = GetSizeRecordNew(rec.idRecord)
                Dim fOccupancy As Single = Math.Round(((oSizeRecordNew.Item2 / 65535) * 100), 3)
                isExistFalseData = CBool(GetValueFromBits(oSizeRecordNew.Item1, 0, 1))
                rec.isExistFalseData = CBool(GetValueFromBits(oSizeRecordNew.Item1, 1, 1))
                rec.fOccupancy = fOccupancy
                Dim iMaxPadding As Integer = 13
                ' A record with zero size always shows 0, and any value above 100 is shown as 100.
                Dim fProcOccupancy As Single = If(rec.iRecordSize > 0, rec.fOccupancy, 0)
                If fProcOccupancy > 100 Then fProcOccupancy = 100
                Dim wSign As String
                ' The trailing dots already in column 9, after stripping nulls and spaces, are
                ' counted. A count of 0 or 4 or more resets to 0. One more dot than that count is
                ' then written, so the marker runs 1, 2, 3, 4, 1 dots on successive ticks.
                If isExistFalseData And Not Convert.IsDBNull(FlxRecordInfo.Item(rec.idRecord, 9)) AndAlso Not String.IsNullOrEmpty(FlxRecordInfo.Item(rec.idRecord, 9)) Then
                    If iOldLastAddressRecord Is Nothing Then
                        iOldLastAddressRecord = Regex.Match(FlxRecordInfo.Item(rec.idRecord, 9).ToString.TrimEnd(Chr(0)).Trim, "(\.+)$").Length
                        Dim bNum As Boolean? = iOldLastAddressRecord >= 4
                        Dim bZero As Boolean? = iOldLastAddressRecord = 0
                        Dim bCondition As Boolean? = If(bNum Is Nothing OrElse bNum = False, bZero, True)
                        If bCondition Then iOldLastAddressRecord = 0
                    End If
                    wSign = New String("."c, iOldLastAddressRecord + 1)
                    ' The text is padded to 13 characters and ends with a null character, which
                    ' the trim above removes before the dots are counted again.
                    FlxRecordInfo.SetData(rec.idRecord, 9, (String.Format("{0:f3}", fProcOccupancy) & " " & wSign).PadRight(iMaxPadding) & vbNullChar)
                Else
                    FlxRecordInfo.SetData(rec.idRecord, 9, (String.Format("{0:f3}", fProcOccupancy) & " ").PadRight(iMaxPadding) & vbNullChar)
                End If
            Else
                ' Older protocols pack everything into Item1. Any bit from 7 up turns on the dot
                ' marker, since iOccupancy >> 7 > 0. From protocol 3 on, any bit from 8 up sets
                ' the record's false-data flag. For 138 (binary 10001010), >>7 gives 1, so the
                ' marker shows, and >>8 gives 0.
                oSizeRecord = GetSizeRecord(rec.idRecord)
                Dim iOccupancy As Int32 = oSizeRecord.Item1
                If oDataLoggerInfo.iVersOfProtocol > 2 Then
                    rec.isExistFalseData = iOccupancy >> 8 <> 0
                End If
                If iOccupancy >> 7 > 0 Then
                    isExistFalseData = True
                End If
                rec.fOccupancy = GetValueFromBits(iOccupancy, 0, 7)
                Dim iMaxPadding As Integer = 8
                ' The occupancy is converted to Integer here, so older protocols show whole
                ' percents padded to 8 characters, with no space before the dots.
                Dim iProcOccupancy As Integer = If(rec.iRecordSize > 0, rec.fOccupancy, 0)
                If iProcOccupancy > 100 Then iProcOccupancy = 100
                Dim wSign As String
                If isExistFalseData And Not String.IsNullOrEmpty(FlxRecordInfo.Item(rec.idRecord, 9)) Then
                    If iOldLastAddressRecord Is Nothing Then
                        iOldLastAddressRecord = Regex.Match(FlxRecordInfo.Item(rec.idRecord, 9).ToString.TrimEnd(Chr(0)).Trim, "(\.+)$").Length
                        Dim bNum As Boolean? = iOldLastAddressRecord >= 4
                        Dim bZero As Boolean? = iOldLastAddressRecord = 0
                        Dim bCondition As Boolean? = If(bNum Is Nothing OrElse bNum = False, bZero, True)
                        If bCondition Then iOldLastAddressRecord = 0
                    End If
                    wSign = New String("."c, iOldLastAddressRecord + 1)
                    FlxRecordInfo.SetData(rec.idRecord, 9, (iProcOccupancy.ToString & wSign).PadRight(iMaxPadding) & vbNullChar)
                Else
                    FlxRecordInfo.SetData(rec.idRecord, 9, iProcOccupancy.ToString.PadRight(iMaxPadding) & vbNullChar)
                End If
            End If
            ' Item3 and Item4 of the new tuple are copied into Item2 and Item3 of the old shape,
            ' so the snapshot code below reads one layout for every protocol.
            If oDataLoggerInfo.iVersOfProtocol > 4 Then
                oSizeRecord = New Tuple(Of Int32, Int32, Int32)(0, oSizeRecordNew.Item3, oSizeRecordNew.Item4)
            End If
            If oDataLoggerInfo.iVersOfProtocol > 0 Then
                Dim iTypeOfRecord As Int32 = GetValueOfBits(rec, eBitsConfiguration.TypeOfRecord)
                ' Cell (6,1) holds the last shown snapshot count, and the user data at (7,1) holds
                ' the last index word. The user data is overwritten on every tick even while the
                ' tab is hidden, so an index change seen then will not trigger a later refresh.
                If iTypeOfRecord = 1 Then 'Snapshots
                    Dim iOldRecord As Int32 = flxSnapShotsConfig.GetData(6, 1)
                    Dim iOldIdSnapshots As Int32 = flxSnapShotsConfig.GetUserData(7, 1)
                    Dim iIndexNewSnapshots As Int32 = oSizeRecord.Item3
                    flxSnapShotsConfig.SetUserData(7, 1, iIndexNewSnapshots)
                    ' The false snapshot count is bit 1 plus bit 3 of the index word, so it is 0,
                    ' 1 or 2.
                    Dim lFalsesSnapshots As Int32 = GetValueFromBits(oSizeRecord.Item3, 1, 1) + GetValueFromBits(oSizeRecord.Item3, 3, 1)
                    tabSnapShots.Text = sLanguage(1891) & " - " & oSizeRecord.Item2
                    If tabSnapShots.IsSelected Then
                        flxSnapShotsConfig.SetData(6, 1, oSizeRecord.Item2)
                        flxSnapShotsConfig.SetData(7, 1, lFalsesSnapshots)
                        ' Snapshot state is reloaded only when the index word or the count has
                        ' changed, or when bForcedSnapshotRequest is set.
                        If iOldIdSnapshots <> iIndexNewSnapshots Or iOldRecord <> oSizeRecord.Item2 Or bForcedSnapshotRequest Then
                            SnapshotRecordInfoState(rec)
                        End If
                    End If
                End If
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Finds the column of the memory-type grid whose row-0 user data equals the record id; if
    ''' several match, the last one wins. The column is painted red when the record holds false
    ''' data, and otherwise in its memory colour: dark green for RAM, orange for Flash, khaki for
    ''' USB. If that column is the current one, the highlight colour changes too, so the selection
    ''' shows the same colour.
    ''' </summary>
    Private Sub SelectRecordWithFalseData(ByVal oRecord As RecordInfo)
        Dim eMemoryType As eTypeMemory = GetValueOfBits(oRecord.iBitsConf, eBitsConfiguration.TypeMemory)
        Dim oColumn As C1.Win.C1FlexGrid.Column = Nothing
        For Each col As C1.Win.C1FlexGrid.Column In oCollMemoryInfo(eMemoryType).Cols
            If oCollMemoryInfo(eMemoryType).GetUserData(0, col.Index) = oRecord.idRecord Then
                oColumn = col
            End If
        Next
        ' No matching column means no colour change.
        If Not oColumn Is Nothing Then
            If oRecord.isExistFalseData Then 'snapshot wrote false data
                oColumn.StyleNew.BackColor = Color.Red
                If oCollMemoryInfo(eMemoryType).GetUserData(0, CInt(oCollMemoryInfo(eMemoryType).Col)) = oRecord.idRecord Then
                    oCollMemoryInfo(eMemoryType).Styles.Highlight.BackColor = Color.Red
                End If
            Else
                Select Case eMemoryType
                    Case eTypeMemory.RAM
                        If oCollMemoryInfo(eMemoryType).GetUserData(0, CInt(oCollMemoryInfo(eMemoryType).Col)) = oRecord.idRecord Then
                            oCollMemoryInfo(0).Styles.Highlight.BackColor = System.Drawing.Color.DarkGreen
                        End If
                        oColumn.StyleNew.BackColor = System.Drawing.Color.DarkGreen
                    Case eTypeMemory.Flash
                        oColumn.StyleNew.BackColor = Color.Orange
                        If oCollMemoryInfo(eMemoryType).GetUserData(0, CInt(oCollMemoryInfo(eMemoryType).Col)) = oRecord.idRecord Then
                            oCollMemoryInfo(1).Styles.Highlight.BackColor = Color.Orange
                        End If
                    Case eTypeMemory.USB
                        If oCollMemoryInfo(eMemoryType).GetUserData(0, CInt(oCollMemoryInfo(eMemoryType).Col)) = oRecord.idRecord Then
                            oCollMemoryInfo(2).Styles.Highlight.BackColor = Color.Khaki
                        End If
                        oColumn.StyleNew.BackColor = Color.Khaki
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list of event ids that a record may use. From logger version 2 on, every event
    ''' value except StateMassage is added when the bit at that position in the mask is set, so bit
    ''' 3 set allows event 3. Older loggers leave each id to GetAllowEventsById. StateMassage is
    ''' skipped in both paths.
    ''' </summary>
    Private Sub GetAllowedEventsInRec()
        oDataLoggerInfo.oAllowedEventsInRec.Clear()
        If oMainInfoOfDatalogers.DatalogerVersion > 1 Then ' if there is binary check with events mask
            Dim bitmask As New BitArray(GetAllowEventsByBit)
            For Each el As Integer In [Enum].GetValues(GetType(EventsInRec))
                If el <> EventsInRec.StateMassage Then 'this event is only FYI
                    If bitmask.Get(el) Then oDataLoggerInfo.oAllowedEventsInRec.Add(el)
                End If
            Next
        Else
            For Each el As Integer In [Enum].GetValues(GetType(EventsInRec))
                If el <> EventsInRec.StateMassage Then 'this event is only FYI 
                    GetAllowEventsById(el)
                End If
            Next
        End If
        ' The limit is capped at the number of standard events before the custom ones are added,
        ' so custom events never raise it.
        oDataLoggerInfo.iMaxCountEventsInRec = Math.Min(oDataLoggerInfo.oAllowedEventsInRec.Count, oDataLoggerInfo.iMaxCountEventsInRec)

        Dim iMaxIdEvents As Int32 = DatalogerSettings.MaxIdEvents
        ' Custom events get ids after MaxIdEvents. With a maximum of 40 and 2 custom events they
        ' are 41 and 42, which is how the events-grid double-click recognises them as custom. With
        ' zero custom events nothing is added.
        For i = 1 To oDataLoggerInfo.iCountCustomEvents 'add custom events
            oDataLoggerInfo.oAllowedEventsInRec.Add(iMaxIdEvents + i)
        Next
    End Sub


End Class
