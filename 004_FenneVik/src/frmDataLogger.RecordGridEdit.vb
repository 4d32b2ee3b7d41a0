' Controls editing of the data logger's record grid and the parameter, condition, event and
' snapshot grids that belong to the selected record. BeforeEdit decides, cell by cell, whether an
' edit may start and which combo choices it offers. It uses the device limits in oDataLoggerInfo
' and the pending record set oDataRecordsNew, whose keys are "id" plus the grid row. Parameter
' edits and record deletions are written back into oDataRecordsNew, then followed by
' RecalcRecordSize, list-button and tab-caption refreshes so the shown sizes and durations follow
' the data. SetInitialGridsSettings sizes the grids and sets per-column edit rights from the same
' device limits.
Partial Friend Class frmDataLogger : Inherits HwParameters.BasicForm : Implements AS_module.IMethodByName


    ''' <summary>
    ''' Every path ends in e.Cancel = True unless chkEdit is checked. The record key comes from the
    ''' row, so row 3 is looked up as "id3".
    ''' </summary>
    Private Sub FlxRecordInfo_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxRecordInfo.BeforeEdit
        Dim ColumnNumber As Integer, iRow As Integer = e.Row, sRecord As String
        ColumnNumber = e.Col
        sRecord = "id" + CStr(iRow)
        If chkEdit.Checked = True Then
            ' The column 1 choice list is rebuilt from the settings before every edit, so it
            ' always reflects the current text array.
            FlxRecordInfo.Cols(1).ComboList = Join(DatalogerSettings.GetTextinArray(), "|")
            If e.Col = 1 Then
                ' Applies only to column 1 on a device without RAM that already has records. If
                ' snapshot records exist and this row has no record yet, a new record is added
                ' only when isAllowAddNewSnapshotRecord confirms the existing snapshots still fit.
                If oDataLoggerInfo.iSizeOfRam = 0 And oDataRecordsNew IsNot Nothing AndAlso oDataRecordsNew.Length > 0 Then
                    Dim iNumOfSnapShots = oDataRecordsNew.oDataRecords.Count(Function(x) GetValueOfBits(x.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots)
                    If iNumOfSnapShots > 0 And oDataRecordsNew.Item(sRecord) Is Nothing Then
                        If Not isAllowAddNewSnapshotRecord(oDataRecordsNew) Then e.Cancel = True
                    End If
                End If
            End If

            ' Column 1 of the current row is empty, so no record exists there yet. Only columns 0
            ' and 1 may then be edited, which lets the user create the record first.
            If String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1)) Then
                If e.Col > 1 Then e.Cancel = True
                Exit Sub
            End If

            ' When CheckLevel(0) returns False, every column is cancelled.
            If CheckLevel(0) Then
                ' Column 3 needs protocol version above 0 and both RAM and flash. It is still
                ' blocked when the record's timespan is below the index allowed by
                ' iAllowIndexOfTimespan.
                If ColumnNumber = 3 Then
                    If oDataLoggerInfo.iVersOfProtocol > 0 Then
                        If oDataLoggerInfo.iSizeOfRam = 0 Or oDataLoggerInfo.iSizeOfFlash = 0 Then
                            e.Cancel = True
                        Else
                            If oDataRecordsNew.Item(sRecord) IsNot Nothing AndAlso DatalogerSettings.isTimeSpanLess(oDataRecordsNew.Item(sRecord).iTimeSpan, oDataRecordsNew.Item(sRecord).iTimeUnit, oDataLoggerInfo.iAllowIndexOfTimespan) Then
                                e.Cancel = True
                            End If
                        End If
                    Else
                        e.Cancel = True
                    End If
                ElseIf ColumnNumber = 2 Then
                    ' Builds the column 2 choices. Base is always offered, Extended only with USB
                    ' support, and SnapShot only when iMaxCountRecords_1 is above 0. For a USB
                    ' device with snapshot slots the list is "Base|Extended|SnapShot".
                    Dim sRecordType As String
                    sRecordType = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base)
                    If oDataLoggerInfo.bUsbSupport Then
                        sRecordType += "|" + [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended)
                    End If

                    If oDataLoggerInfo.iMaxCountRecords_1 > 0 Then
                        sRecordType += "|" + [Enum].GetName(GetType(eTypeRecords), eTypeRecords.SnapShot)
                    End If

                    ' Without flash the record type cannot be edited. Otherwise Cancel is reset,
                    ' although the timespan check below can still set it.
                    If oDataLoggerInfo.iSizeOfFlash = 0 Then
                        e.Cancel = True
                    Else
                        e.Cancel = False
                    End If
                    If oDataRecordsNew.Item(sRecord) IsNot Nothing AndAlso DatalogerSettings.isTimeSpanLess(oDataRecordsNew.Item(sRecord).iTimeSpan, oDataRecordsNew.Item(sRecord).iTimeUnit, oDataLoggerInfo.iAllowIndexOfTimespan) Then e.Cancel = True
                    If oDataLoggerInfo.iVersOfProtocol > 0 Then
                        '–> Protokollversion 1 ist nur vorhanden bei neuem USB Model (DRs 5 -/6.xxx)
                        Dim bCheck As Boolean = False
                        ' bCheck marks that SnapShot must be taken out of the offer. It is set
                        ' when there are already more snapshot records than allowed, or when the
                        ' count equals the limit and this row's type bits are 0 or 2. Example:
                        ' with a limit of 2, two snapshot records and a row of type 0, SnapShot is
                        ' dropped.
                        Dim iCountOfSnapShotRec As Integer = oDataRecordsNew.oDataRecords.Count(Function(x) GetValueOfBits(x.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots)

                        If iCountOfSnapShotRec > oDataLoggerInfo.iMaxCountRecords_1 Then
                            bCheck = True
                        ElseIf iCountOfSnapShotRec = oDataLoggerInfo.iMaxCountRecords_1 Then
                            If oDataRecordsNew.Item(sRecord) IsNot Nothing AndAlso (GetValueOfBits(oDataRecordsNew.Item(sRecord), eBitsConfiguration.TypeOfRecord) = 0 Or
                                GetValueOfBits(oDataRecordsNew.Item(sRecord), eBitsConfiguration.TypeOfRecord) = 2) Then
                                bCheck = True
                            End If
                        End If
                        '–>SnapShot Record kann nur im Sekundenetakt aufgenommen werden
                        If oDataRecordsNew.Item(sRecord) IsNot Nothing AndAlso DatalogerSettings.isTimeSpanGreater(oDataRecordsNew.Item(sRecord).iTimeSpan, oDataRecordsNew.Item(sRecord).iTimeUnit, TimeSpan.FromSeconds(60)) Then bCheck = True
                        ' The list is rebuilt without SnapShot. Without USB only Base remains,
                        ' which leaves no real choice, so the edit is cancelled. bCheck is also
                        ' set when the record's timespan exceeds 60 seconds.
                        If bCheck Then
                            sRecordType = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base)
                            If oDataLoggerInfo.bUsbSupport Then sRecordType += "|" + [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended)
                            If sRecordType = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base) Then
                                e.Cancel = True
                            End If
                        End If
                    End If
                    ' The combo list is applied only when the edit goes ahead, so a cancelled edit
                    ' leaves the previous list in place.
                    If e.Cancel = False Then FlxRecordInfo.Cols(2).ComboList = sRecordType
                ElseIf ColumnNumber = 5 Then
                    ' Column 5 is open unless protocol version is above 0 and the row's record
                    ' type bits equal 1.
                    e.Cancel = False
                    If oDataLoggerInfo.iVersOfProtocol > 0 Then
                        If oDataRecordsNew.Item(sRecord) IsNot Nothing AndAlso GetValueOfBits(oDataRecordsNew.Item(sRecord), eBitsConfiguration.TypeOfRecord) = 1 Then e.Cancel = True
                    End If
                ElseIf ColumnNumber <> 1 Then
                    ' Any other column is refused. Column 1 keeps the decision made above.
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Tests whether the flash can still hold every snapshot record at its even share once one more
    ''' flash record is added. Flash records are counted and one is added for the new record. The
    ''' flash is divided by that count and rounded down to whole segments. Example: flash 1000 with
    ''' 3 flash records gives 4 shares and 250 each; with segment size 64, 250 \ 64 = 3, so the
    ''' share is 192.
    ''' </summary>
    Private Function isAllowAddNewSnapshotRecord(oDataRecordsCheck As RecordsInfo) As Boolean
        Dim iFlashShares As Integer = 0, iMaxSizeSnapShot As Integer
        iFlashShares = oDataRecordsCheck.ToArray.Where(Function(oRec As IDataRecord)
                                                  Return GetValueOfBits(oRec.iBitsConf, eBitsConfiguration.TypeMemory) = eTypeMemory.Flash
                                              End Function).Count + 1
        iMaxSizeSnapShot = CInt(((oDataLoggerInfo.iSizeOfFlash / iFlashShares) \ oDataLoggerInfo.iSizeSegmOfFlash) * oDataLoggerInfo.iSizeSegmOfFlash)

        ' Trial sizes are assigned to the records of the object returned by Clone, and each
        ' snapshot record is checked at the computed size. The first failing check returns False.
        Dim oRecInfo As RecordsInfo = DirectCast(oDataRecordsCheck.Clone, RecordsInfo)
        For Each oDataInfo As RecordInfo In oRecInfo
            If GetValueOfBits(oDataInfo, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                oDataInfo.iRecordSize = iMaxSizeSnapShot
                If CheckSetSnapshotsConfig(oDataInfo, eSnapshotCalc.eSnapshotsSizeMinMax, False) = False Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function



    ''' <summary>
    ''' Blocks clicks on grid rows beyond the device's record limit. The grid keeps at least 6 rows,
    ''' so with iMaxCountRecords = 4, row 5 exists but cannot be selected.
    ''' </summary>
    Private Sub FlxRecordInfo_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxRecordInfo.BeforeMouseDown
        Dim oFlxGrd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), iYRow As Integer, iXColumn As Integer
        iYRow = oFlxGrd.HitTest(e.X, e.Y).Row
        iXColumn = oFlxGrd.HitTest(e.X, e.Y).Column
        If oFlxGrd.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell Or oFlxGrd.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.RowResize Then
            If iYRow > oDataLoggerInfo.iMaxCountRecords Then
                e.Cancel = True
            End If
        ElseIf oFlxGrd.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.None Then
            e.Cancel = True
        Else
            oFlxGrd.Row = iYRow
        End If
    End Sub


    ''' <summary>
    ''' The dependent grids become editable only when the row holds a record and edit mode is on.
    ''' Dragging into the parameter grid is switched on and off with them.
    ''' </summary>
    Private Sub AllowEditGridsOfRec(iRow As Integer)

        If Not FlxRecordInfo.Item(iRow, 1) Is Nothing And chkEdit.Checked = True Then
            FlxParameterinfo.AllowEditing = True
            FlxConditions.AllowEditing = True
            flxResultConditions.AllowEditing = True
            flxEventsInRecord.AllowEditing = True
            FlxParameterinfo.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Else
            FlxParameterinfo.AllowEditing = False
            FlxConditions.AllowEditing = False
            flxEventsInRecord.AllowEditing = False
            flxResultConditions.AllowEditing = False
            FlxParameterinfo.DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
        End If
        ' The snapshot config grid is changed only for SnapShot rows on protocol version above 0.
        ' For other rows it keeps its previous setting.
        If oDataLoggerInfo.iVersOfProtocol > 0 Then
            If FlxRecordInfo.GetData(iRow, 2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.SnapShot) Then
                If Not FlxRecordInfo.Item(iRow, 1) Is Nothing And chkEdit.Checked = True Then
                    flxSnapShotsConfig.AllowEditing = True
                Else
                    flxSnapShotsConfig.AllowEditing = False
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes duplicate parameter numbers from the current record after an edit. oNumParams maps
    ''' grid row to parameter number.
    ''' </summary>
    Private Sub FlxParameterinfo_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterinfo.AfterEdit
        Dim oFlxGrd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim CountRows As Integer, oAllParamsInGrid As Dictionary(Of Integer, Integer), sRecord As String
        sRecord = "id" + CStr(FlxRecordInfo.Row)

        oAllParamsInGrid = New Dictionary(Of Integer, Integer)
        Try
            ' Walks a ToList copy of the map, so RemoveParam can run during the loop. Apart from
            ' the edited row, the first row holding a number is kept and later rows with the same
            ' number are cleared from the grid and the record.
            For Each j As KeyValuePair(Of Integer, Integer) In oDataRecordsNew.Item("id" + CStr(FlxRecordInfo.Row)).oNumParams.ToList
                If e.Row <> j.Key Then
                    If Not oAllParamsInGrid.ContainsValue(j.Value) Then
                        oAllParamsInGrid.Add(j.Key, j.Value)
                    Else
                        oFlxGrd.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, j.Key, 1, j.Key, oFlxGrd.Cols.Count)
                        oDataRecordsNew.Item(sRecord).RemoveParam(j.Key)
                    End If
                End If
            Next
            ' If the edited row now repeats a number used on another row, the edited row is
            ' cleared, so the older entry wins. Example: rows 1 and 3 both set to 17 while editing
            ' row 3 leaves row 3 empty.
            If Not String.IsNullOrEmpty(CStr(oFlxGrd.GetData(e.Row, 1))) AndAlso oAllParamsInGrid.ContainsValue(oDataRecordsNew.Item(sRecord).oNumParams.Item(e.Row)) Then
                oFlxGrd.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, e.Row, 1, e.Row, oFlxGrd.Cols.Count)
                oDataRecordsNew.Item(sRecord).RemoveParam(e.Row)
            End If
            For RowIndex = 1 To oFlxGrd.Rows.Count - 1
                If Not String.IsNullOrEmpty(CStr(oFlxGrd.GetData(RowIndex, 1))) Then CountRows += 1
            Next
            ' Refreshes the record list entry and the tab captions for the current record.
            UpdateInfoInRecordsList(FlxRecordInfo.Row)

            SetTabsCaptions(FlxRecordInfo.Row)


            ' After recalculating sizes, column 4 of every record row with parameters gets a new
            ' duration, not just the edited row.
            If oDataRecordsNew.Item(sRecord).ParamsCount > 0 Then
                RecalcRecordSize()
                For i As Integer = 1 To FlxRecordInfo.Rows.Count - 1
                    sRecord = "id" + CStr(i)
                    If oDataRecordsNew.Item(sRecord) IsNot Nothing Then
                        If oDataRecordsNew.Item(sRecord).ParamsCount > 0 Then
                            FlxRecordInfo.SetData(i, 4, ConvertDurationToDHMS(oDataRecordsNew.Item(sRecord).CalcDurationbyRecord))
                        End If
                    End If
                Next
            End If


            ' The flag is set only after a successful pass. Exceptions go to the console and are
            ' swallowed, leaving the flag as it was. LostFocus on the record grid clears it.
            bFlxGrdOut = True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the configuration read from the device, oDataRecords, and not the edited set
    ''' oDataRecordsNew.
    ''' </summary>
    Private Function GetBasicDataSet() As IDataSetObject
        Return oDataRecords
    End Function


    ''' <summary>
    ''' Checks column 1 of the record grid's current row, which holds the record type text.
    ''' </summary>
    Private Function isCurrRowOfBasicGridEmpty() As Boolean

        If (String.IsNullOrEmpty(FlxRecordInfo.Item(FlxRecordInfo.Row, 1))) Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Works only in edit mode on a filled row. The cells are cleared from column 1 to the last
    ''' column, but the record set, row button, counts and sizes are updated only when a record with
    ''' that key exists.
    ''' </summary>
    Private Sub RemoveRecord(idRecord As Integer)
        With FlxRecordInfo
            If Not String.IsNullOrEmpty(FlxRecordInfo.Item(idRecord, 1)) And chkEdit.Checked Then
                .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, idRecord, 1, idRecord, FlxRecordInfo.Cols.Count - 1)
                If oDataRecordsNew.Item("id" + CStr(idRecord)) IsNot Nothing Then
                    oDataRecordsNew.Clear("id" + CStr(idRecord))
                    ClearButtonFromRecordsList(idRecord)
                    CheckCellParamAndConditionCount()
                    RecalcRecordSize()
                End If
                RaiseEventBeforeRowColChange()
                ' With no pending records left, the event and clear-edit buttons are disabled.
                If oDataRecordsNew.Length = 0 Then
                    chkWriteEvents.Enabled = False
                    cmdClearEditConf.Enabled = False
                End If
            End If
        End With
    End Sub


    ''' <summary>
    ''' TryGetValue leaves oControl as Nothing when the row has no button, so a missing row is
    ''' ignored.
    ''' </summary>
    Private Sub ClearButtonFromRecordsList(RowIndex As Integer)
        Dim oControl As AS_module.HostedControl = Nothing
        CollButtonsInList(0).TryGetValue(RowIndex, oControl)
        If oControl IsNot Nothing Then
            oControl.Clear()
            CollButtonsInList(0).Remove(RowIndex)
        End If
    End Sub


    ''' <summary>
    ''' Key handling in the parameter grid's number column. The editor is cast to TextBox, so it
    ''' assumes a text editor.
    ''' </summary>
    Private Sub FlxGrd_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxParameterinfo.KeyDownEdit


        Dim oFlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
        Dim ctlTextBox As TextBox
        Dim oControl As Control
        Dim iRow As Integer, iCol As Integer
        oFlxGrd = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        oControl = oFlxGrd.Editor
        iRow = e.Row
        iCol = e.Col
        ctlTextBox = CType(oControl, TextBox)
        If e.Col = 1 And e.Row > 0 Then
            Select Case e.KeyCode
                ' Escape restores the stored cell value and keeps the editor open.
                Case Keys.Escape
                    ctlTextBox.Text = oFlxGrd.Item(iRow, iCol)
                    ctlTextBox.SelectAll()
                    e.Handled = True
                ' Delete empties the cell and commits only when the whole text is selected.
                Case Keys.Delete
                    If ctlTextBox.Text.Length = ctlTextBox.SelectedText.Length Then
                        ctlTextBox.Text = ""
                        oFlxGrd.FinishEditing()
                    End If
                ' Up and Down pass the text to Params.CheckInputNumber to get a new number. The
                ' edit is then committed, which runs AfterEdit, and reopened so the user can keep
                ' stepping.
                Case Keys.Down, Keys.Up
                    Dim iValue As Integer = Params.CheckInputNumber(ctlTextBox.Text, New System.Windows.Forms.KeyEventArgs(e.KeyData))
                    ctlTextBox.Text = iValue
                    ctlTextBox.SelectAll()
                    oFlxGrd.FinishEditing()
                    oFlxGrd.StartEditing()
                    e.Handled = True
                Case Keys.Enter
                    oFlxGrd.FinishEditing()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Delete on the record grid removes the record in the current row.
    ''' </summary>
    Private Sub FlxRecordInfo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FlxRecordInfo.KeyDown
        With FlxRecordInfo
            Dim iRow As Integer = .Row
            Select Case e.KeyCode
                Case Keys.Delete
                    RemoveRecord(iRow)
                    e.Handled = True
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Delete while editing first ends the edit and then reuses the KeyDown path.
    ''' </summary>
    Private Sub FlxRecordInfo_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxRecordInfo.KeyDownEdit
        Select Case e.KeyCode
            Case Keys.Delete
                FlxRecordInfo.FinishEditing()
                Me.FlxRecordInfo_KeyDown(FlxRecordInfo, New System.Windows.Forms.KeyEventArgs(Keys.Delete))
                e.Handled = True
        End Select
    End Sub


    Private Sub FlxRecordInfo_Leave(sender As Object, e As EventArgs) Handles FlxRecordInfo.Leave
    End Sub


    ''' <summary>
    ''' Clears the flag that FlxParameterinfo_AfterEdit sets.
    ''' </summary>
    Private Sub FlxGrd_LostFocus(sender As Object, e As EventArgs) Handles FlxRecordInfo.LostFocus
        bFlxGrdOut = False
    End Sub


    ''' <summary>
    ''' The entry-count timer is stopped and disposed before the form closes.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        tmrGetEntryCount.Stop()
        tmrGetEntryCount.Dispose()
        '###########Timer for reading actual Entrycount##########
        Me.Close()
    End Sub

    ''' <summary>
    ''' Buttons that act on the device configuration work only when records are loaded and edit mode
    ''' is off. Sample and restart additionally need a filled current row.
    ''' </summary>
    Private Sub AllowEditConf()
        Dim oDataSet As IDataSetObject
        oDataSet = GetBasicDataSet()
        If (oDataSet IsNot Nothing AndAlso oDataSet.Length > 0) And chkEdit.CheckState = CheckState.Unchecked Then
            cmdClearConf.Enabled = True
            cmdExport.Enabled = True

            If isCurrRowOfBasicGridEmpty() = Not True Then
                cmdGetSample.Enabled = True
                cmdRestart.Enabled = True
            End If
        Else
            cmdClearConf.Enabled = False
            cmdExport.Enabled = False
            cmdGetSample.Enabled = False
            cmdRestart.Enabled = False

        End If
        ' The clear-edit button follows the edit check box, and only while the device has records.
        If (oDataSet IsNot Nothing AndAlso oDataSet.Length > 0) Then
            If chkEdit.CheckState = CheckState.Unchecked Then
                cmdClearEditConf.Enabled = False
            Else
                cmdClearEditConf.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Entry-count monitoring runs only while the loaded configuration has records.
    ''' </summary>
    Private Sub MonitoringStartStop()
        If oDataRecords IsNot Nothing AndAlso oDataRecords.Length > 0 Then
            tmrGetEntryCount.Start()
        Else
            tmrGetEntryCount.Stop()
        End If
    End Sub


    ''' <summary>
    ''' Runs after the user confirms. A return of 0 from SendClearConfigurationCommand is the
    ''' success path: configuration, lists and memory info are read again and the dependent grids
    ''' are cleared below their header row and column.
    ''' </summary>
    Private Sub cmdClearConf_Click(sender As Object, e As EventArgs) Handles cmdClearConf.Click
        If NORROLIXMsgBox(sLanguage(1719) + Environment.NewLine + sLanguage(1720), MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, sMessageTitle, -1) = MsgBoxResult.Ok Then
            If SendClearConfigurationCommand() = 0 Then
                GetCommentsForDataloger()
                tmrGetEntryCount.Stop()
                ClearSnapshotButtonsList()

                NORROLIXMsgBox(sLanguage(1734), MsgBoxStyle.Exclamation, sMessageTitle, -1)
                GetDateLastLoadRecord()
                GetConfigOfRecords()
                MakeListOfMemoryInfo()
                Call SetDeviceInfoInList(oDataLoggerInfo, False)
                SetRecordsInfoInList(oDataRecords, True)
                FlxParameterinfo.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, FlxParameterinfo.Rows.Count - 1, FlxParameterinfo.Cols.Count - 1)
                FlxConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, FlxConditions.Rows.Count - 1, FlxConditions.Cols.Count - 1)
                flxEventsInRecord.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, flxEventsInRecord.Rows.Count - 1, flxEventsInRecord.Cols.Count - 1)
                SubTitleConditionsList()
                MonitoringStartStop()
                RecalcRecordSize()
                AllowEditConf()
                FlxRecordInfo.Col = 0
                ' When tab 3 is selected, its handler is called directly before the selection
                ' moves to tab 0.
                If tabRecAdditions.SelectedIndex = 3 Then
                    tabRecAdditions_SelectedIndexChanged(tabRecAdditions, Nothing)
                End If
                tabRecAdditions.SelectedIndex = 0
                tabSnapShots.TabVisible = False
                SetTabsCaptions(FlxRecordInfo.Row)
            Else
                ' On failure an error is shown and the configuration is read again.
                NORROLIXMsgBox(sLanguage(1733), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, sMessageTitle, -1)
                ReadConfiguration()
            End If
        End If
    End Sub


    Private Sub SetInitialGridsSettings(ByVal isDatalogerWithPriority As Boolean)


        With oDataLoggerInfo
            ' Allows one header row plus one row per record, with at least 6 rows. A limit of 10
            ' gives 11 rows and a limit of 3 gives 6.
            FlxRecordInfo.Rows.Count = System.Math.Max(CInt(.iMaxCountRecords) + 1, 6)
            If .iMaxCountRecords < 7 Then
                FlxRecordInfo.Cols(10).Width = 125
            Else
                FlxRecordInfo.Cols(10).Width = 120
            End If
            ' Parameter, condition and event grids likewise keep at least 11, 9 and 10 rows.
            FlxParameterinfo.Rows.Count = System.Math.Max(CInt(.iMaxCountParamsInRec) + 1, 11)
            If .iMaxCountConditions = 0 Then
                tabConditions.TabVisible = False
                chkWriteEvents.Visible = False
            Else
                tabConditions.TabVisible = True
                chkWriteEvents.Visible = True
                FlxConditions.Rows.Count = System.Math.Max(.iMaxCountConditions + 1, 9)
            End If
            With flxResultConditions
                ' Two columns per condition plus a leading column, so 4 conditions give 9 columns.
                ' When there are more than 2 columns, row 1 is merged from column 1 to the last.
                .Cols.Count = (oDataLoggerInfo.iMaxCountConditions * 2) + 1
                If .Cols.Count > 2 Then
                    .MergedRanges.Clear()
                    .MergedRanges.Add(.GetCellRange(1, 1, 1, .Cols.Count - 1))
                End If
            End With
            If bNORROLIXDevelopment = True Then
                If .bUsbSupport = False Then
                    cmdReadFile.Visible = False
                Else
                    cmdReadFile.Visible = True
                End If
            End If
            '###################Protokoll version### Rekorddefinition###############################################
            If .iVersOfProtocol > 0 Then
                ' Order matters here: later lines override earlier ones. Without flash, column 2
                ' is first locked but reopened by snapshot slots or USB support, while BeforeEdit
                ' still refuses it when flash is 0.
                If .iSizeOfRam = 0 Then FlxRecordInfo.Cols(3).AllowEditing = False
                If .iSizeOfFlash = 0 Then
                    FlxRecordInfo.Cols(3).AllowEditing = False
                    FlxRecordInfo.Cols(2).AllowEditing = False
                End If
                If .iSizeOfRam > 0 And .iSizeOfFlash > 0 Then FlxRecordInfo.Cols(3).AllowEditing = True
                If .iMaxCountRecords_1 > 0 Then FlxRecordInfo.Cols(2).AllowEditing = True
                If .bUsbSupport Then FlxRecordInfo.Cols(2).AllowEditing = True
            Else
                FlxRecordInfo.Cols(2).AllowEditing = False
            End If
            ' The events tab is hidden only when the device has neither record events nor custom
            ' events.
            If .iMaxCountEventsInRec = 0 And .iCountCustomEvents = 0 Then
                tabEventsInRec.TabVisible = False
            Else
                tabEventsInRec.TabVisible = True
                flxEventsInRecord.Rows.Count = System.Math.Max(.oAllowedEventsInRec.Count + 1, 10)
            End If
            FlxRecordInfo.Cols(1).ComboList = Join(DatalogerSettings.GetTextinArray(), "|")
        End With
    End Sub


End Class
