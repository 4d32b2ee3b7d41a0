' Event handlers and helpers for the data-logger form cover several jobs: the snapshot list of the
' selected record, the buttons hosted inside FlexGrid cells, the "more" menu on record rows,
' snapshot size and time limits, and snapshot file downloads. The edit checkbox decides which
' record set is in play: with chkEdit checked the code works on oDataRecordsNew, otherwise on
' oDataRecords. Both sets are indexed by "id" plus a number, usually the value in column 0 of
' FlxRecordInfo's current row. Hosted buttons live in CollButtonsInList, split by eListType and
' keyed by row or snapshot index. The usual flow is that a tab change builds download buttons,
' grid painting positions them, and a click on one starts a download for that snapshot.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports FenneVik.AS_module
Imports FenneVik.Kommunikation

Partial Class frmDataLogger
    Inherits HwParameters.BasicForm

#Region "Members"
    '*********************************************************
    '*  Global Members in Dataloger Settings Window
    '*********************************************************
    Private oRecordsListContextMenu As ContextMenuStrip
#End Region

#Region "MainWindow Events"

#Region "DataGrid View"
    ''' <summary>
    ''' Applies only on the events tab in edit mode. The handler cancels any selection move whose
    ''' new range starts before column 1, so the user can never land on column 0.
    ''' </summary>
    Private Sub flxSnapShots_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxSnapShotsConfig.BeforeRowColChange
        Dim iIndexRow As Integer = e.NewRange.r1
        If tabRecAdditions.SelectedIndex = eTabsPage.tabEventsInRec And chkEdit.Checked Then
            If e.NewRange.c1 < 1 Then
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region "SnapShot View in Record"

#Region "txtDuration"
    ''' <summary>
    ''' The record key here is built from the grid's current row number, unlike the column-0 id used
    ''' by most other handlers.
    ''' </summary>
    Private Sub txtDuration_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDuration.KeyDown
        Dim idRecord = "id" & FlxRecordInfo.Row
        ' Enter commits the typed duration, but only for Base or Extended records in the edit set.
        ' Text that is not a valid integer leaves the stored duration unchanged.
        If e.KeyCode = Keys.Enter Then
            If oDataRecordsNew(idRecord) IsNot Nothing Then
                If {eTypeRecords.Base, eTypeRecords.Extended}.Contains(GetValueOfBits(oDataRecordsNew(idRecord), eBitsConfiguration.TypeOfRecord)) Then
                    Dim iDuration As Integer
                    If Integer.TryParse(txtDuration.Text, iDuration) Then oDataRecordsNew(idRecord).iDurationRecByCondition = iDuration
                End If
            End If
            ' The select-all is posted with BeginInvoke so it runs after the key event finishes.
            ' Typing then replaces the whole value.
            BeginInvoke(New Action(Sub() SelectAllText(txtDuration)))
        End If
    End Sub

    Private Sub txtDuration_LostFocus(sender As Object, e As EventArgs) Handles txtDuration.LostFocus
        ' Leaving the box replays the Enter path with a synthetic Enter key, so losing focus
        ' commits the value exactly as Enter does.
        txtDuration_KeyDown(sender, New KeyEventArgs(Keys.Enter))
    End Sub

#End Region

#End Region


#End Region

#Region "Custom methods"

    ''' <summary>
    ''' Reads one configuration field out of the record's packed iBitsConf. The start bit and width
    ''' come from oDataLoggerInfo.oBitsInfo for the given field.
    ''' </summary>
    Friend Function GetValueOfBits(element As RecordInfo, eBit As eBitsConfiguration) As Integer
        Return GetValueFromBits(element.iBitsConf, oDataLoggerInfo.oBitsInfo(eBit).iIndexOfStartBit, oDataLoggerInfo.oBitsInfo(eBit).iLength)
    End Function

    ''' <summary>
    ''' Same lookup as the record overload but for a raw packed integer, for callers that hold the
    ''' bits without a RecordInfo.
    ''' </summary>
    Friend Function GetValueOfBits(iBits As Integer, eBit As eBitsConfiguration) As Integer
        Return GetValueFromBits(iBits, oDataLoggerInfo.oBitsInfo(eBit).iIndexOfStartBit, oDataLoggerInfo.oBitsInfo(eBit).iLength)
    End Function

    ''' <summary>
    ''' Returns the packed value produced by SetValueInBits with the new field value placed at that
    ''' field's start bit and width. The caller decides where to store the result.
    ''' </summary>
    Friend Function SetValueOfBits(element As RecordInfo, eBit As eBitsConfiguration, iNewValue As Integer) As Integer
        Return SetValueInBits(element.iBitsConf, oDataLoggerInfo.oBitsInfo(eBit).iIndexOfStartBit, iNewValue, oDataLoggerInfo.oBitsInfo(eBit).iLength)
    End Function

    ''' <summary>
    ''' Raw-integer form of the setter, using the same field layout from oDataLoggerInfo.oBitsInfo.
    ''' </summary>
    Friend Function SetValueOfBits(iBits As Integer, eBit As eBitsConfiguration, iNewValue As Integer) As Integer
        Return SetValueInBits(iBits, oDataLoggerInfo.oBitsInfo(eBit).iIndexOfStartBit, iNewValue, oDataLoggerInfo.oBitsInfo(eBit).iLength)
    End Function

#End Region

    ''' <summary>
    ''' Also called directly with Nothing arguments from the context-menu items. That lets the
    ''' refresh run even when the selected tab index did not change and the event would not fire.
    ''' </summary>
    Private Sub tabRecAdditions_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabRecAdditions.SelectedIndexChanged
        Dim iRecordIndex As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)
        ' Edit mode reads the working copy oDataRecordsNew; view mode reads the loaded
        ' oDataRecords.
        Dim oDataRecordsDefault As RecordsInfo = IIf(chkEdit.Checked, oDataRecordsNew, oDataRecords)
        StatusLblInfo.Text = ""
        StatusStrip1.Update()

        Select Case tabRecAdditions.SelectedIndex
            Case eTabsPage.tabEventsInRec
                ' The events tab pairs with the snapshot path page; every other tab pairs with the
                ' record path page.
                tabPathToFile.SelectedIndex = ePathPage.SnapshotPath

                If oDataRecordsDefault IsNot Nothing AndAlso oDataRecordsDefault.Length > 0 AndAlso oDataRecordsDefault("id" & iRecordIndex) IsNot Nothing Then
                    ' In edit mode no download buttons are shown and both bulk-download buttons
                    ' are disabled, because downloads only apply to stored records.
                    If chkEdit.Checked Then
                        ClearSnapshotButtonsList()
                        cmdDownloadLast.Enabled = False
                        cmdDownLoadAll.Enabled = False
                    Else
                        ' One header row plus one row per snapshot, with a floor of 10 rows. For
                        ' example, 3 snapshots give Max(10, 4) = 10 rows and 15 snapshots give 16
                        ' rows.
                        flxSnapShotsInfo.Rows.Count = Math.Max(10, oDataRecordsDefault("id" & iRecordIndex).SnapshotsCount + 1)
                        ' Buttons are rebuilt only when their count differs from the record's
                        ' snapshot count. This keeps existing hosts when the tab is reselected and
                        ' the list already matches the record.
                        If CollButtonsInList(eListType.SnapShotsList).Count <> oDataRecordsDefault("id" & iRecordIndex).SnapshotsCount Then
                            ClearSnapshotButtonsList()
                            flxSnapShotsInfo.BeginUpdate()
                            ' Snapshot indexes start at 1 to match grid rows below the header. The
                            ' index is both the button's Name and its key in the collection, and
                            ' btnDownload_Click reads the snapshot number back from Name.
                            For iIndex As Integer = 1 To oDataRecordsDefault("id" & iRecordIndex).SnapshotsCount
                                Dim btnDownload As New Button With {.Top = -1}
                                btnDownload.BackColor = SystemColors.Control
                                btnDownload.Name = iIndex
                                btnDownload.Text = sLanguage(1895) 'download
                                AddHandler btnDownload.Click, AddressOf btnDownload_Click

                                Dim objSnapshotRec As New HostedControl(flxSnapShotsInfo, btnDownload, iIndex, eFlxConf.iColIndex_CustomDownloadSnap, False)
                                ' Buttons start disabled. Enabling them is left to whatever later
                                ' fills the snapshot states.
                                objSnapshotRec.Enabled = False
                                CollButtonsInList(eListType.SnapShotsList).Add(iIndex, objSnapshotRec)
                            Next
                            ' Visibility is switched on only after every host exists, and all of
                            ' it happens inside BeginUpdate/EndUpdate, so the grid redraws once
                            ' instead of once per button.
                            For Each hosted As HostedControl In CollButtonsInList(eListType.SnapShotsList).Values
                                hosted.Visible = True
                            Next
                            flxSnapShotsInfo.EndUpdate()
                        End If
                    End If
                Else
                    ' With no record for the selected row, every hosted button is removed and all
                    ' cells below the header row are wiped.
                    For Each btn As HostedControl In CollButtonsInList(eListType.SnapShotsList).Values
                        btn.Clear()
                    Next
                    CollButtonsInList(eListType.SnapShotsList).Clear()
                    flxSnapShotsInfo.Clear(ClearFlags.All, 1, 0, flxSnapShotsInfo.Rows.Count - eFlxConf.iOneIndent, flxSnapShotsInfo.Cols.Count - eFlxConf.iOneIndent)
                End If
                ' Runs in every branch of the events tab: the list is refilled and
                ' bForcedSnapshotRequest is set whether or not a record exists.
                UpdateSnapShotsList()
                bForcedSnapshotRequest = True
            Case Else
                tabPathToFile.SelectedIndex = ePathPage.RecordPath
        End Select

    End Sub

    ''' <summary>
    ''' Removes every snapshot download host, then clears all cells from row 1 down, keeping the
    ''' header row 0. Both end bounds are the row and column counts less eFlxConf.iOneIndent.
    ''' </summary>
    Private Sub ClearSnapshotButtonsList()
        For Each btn As HostedControl In CollButtonsInList(eListType.SnapShotsList).Values
            btn.Clear()
        Next
        Dim cfxSnapShots As C1FlexGrid = flxSnapShotsInfo
        cfxSnapShots.Refresh()
        CollButtonsInList(eListType.SnapShotsList).Clear()
        cfxSnapShots.Clear(ClearFlags.All, 1, 0, cfxSnapShots.Rows.Count - eFlxConf.iOneIndent, cfxSnapShots.Cols.Count - eFlxConf.iOneIndent)
        cfxSnapShots = Nothing
    End Sub

    ''' <summary>
    ''' Same teardown for the record list, but only the iColIndex_BtnMore column is cleared. The
    ''' rest of each record row keeps its data.
    ''' </summary>
    Private Sub ClearRecordsButtonsList()
        For Each btn As HostedControl In CollButtonsInList(eListType.RecordsList).Values
            btn.Clear()
        Next
        Dim cGrid As C1FlexGrid = FlxRecordInfo
        cGrid.Refresh()
        CollButtonsInList(eListType.RecordsList).Clear()
        cGrid.Clear(ClearFlags.All, 1, eFlxRecConf.iColIndex_BtnMore, cGrid.Rows.Count - eFlxConf.iOneIndent, eFlxRecConf.iColIndex_BtnMore)
        cGrid = Nothing
    End Sub

    ''' <summary>
    ''' Row index is stored both as Name and as Tag. MouseButtonInRecordsList_Click reads Tag to
    ''' reselect the row that owns the button. The host is registered under the same row index.
    ''' </summary>
    Private Sub AddNewButtonToRecordsList(RowIndex As Integer, enabled As Boolean)
        Dim btnSetDefault As New Button With {.Top = -1}
        btnSetDefault.BackColor = SystemColors.Control
        btnSetDefault.Name = RowIndex
        btnSetDefault.Tag = RowIndex
        btnSetDefault.BackgroundImage = My.Resources.threedots.ToBitmap
        btnSetDefault.BackgroundImageLayout = ImageLayout.Zoom
        btnSetDefault.TextImageRelation = TextImageRelation.ImageBeforeText
        AddHandler btnSetDefault.MouseClick, AddressOf MouseButtonInRecordsList_Click
        Dim objButton As New AS_module.HostedControl(FlxRecordInfo, btnSetDefault, RowIndex, eFlxRecConf.iColIndex_BtnMore, False)
        objButton.Enabled = enabled
        CollButtonsInList(eListType.RecordsList).Add(RowIndex, objButton)
    End Sub

    ''' <summary>
    ''' Identical to the other overload except that the host is always created enabled.
    ''' </summary>
    Private Sub AddNewButtonToRecordsList(RowIndex As Integer)
        Dim btnSetDefault As New Button With {.Top = -1}
        btnSetDefault.BackColor = SystemColors.Control
        btnSetDefault.Name = RowIndex
        btnSetDefault.Tag = RowIndex
        btnSetDefault.BackgroundImage = My.Resources.threedots.ToBitmap
        btnSetDefault.BackgroundImageLayout = ImageLayout.Zoom
        btnSetDefault.TextImageRelation = TextImageRelation.ImageBeforeText
        AddHandler btnSetDefault.MouseClick, AddressOf MouseButtonInRecordsList_Click
        Dim objButton As New AS_module.HostedControl(FlxRecordInfo, btnSetDefault, RowIndex, eFlxRecConf.iColIndex_BtnMore, False)
        objButton.Enabled = True
        CollButtonsInList(eListType.RecordsList).Add(RowIndex, objButton)
    End Sub

    ''' <summary>   Mouse button in list Mouse Click. </summary>
    ''' <param name="sender">   Source of the event. </param>
    ''' <param name="e">        Mouse Event information. </param>
    Private Sub MouseButtonInRecordsList_Click(sender As Object, e As MouseEventArgs)
        ' Selecting the row first makes column 0 of that row give the record id. It also means
        ' later handlers that read FlxRecordInfo.Row see the clicked record.
        Dim btnMoreMenu As Button = sender
        FlxRecordInfo.Row = btnMoreMenu.Tag
        Dim RecordID As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)


        ' The previous menu is disposed before a new one replaces it, so at most one menu built
        ' here is held by the form at a time.
        If oRecordsListContextMenu IsNot Nothing Then oRecordsListContextMenu.Dispose()
        Dim context As ContextMenuStrip = CreateContextMenu(chkEdit.CheckState = CheckState.Checked, RecordID)
        oRecordsListContextMenu = context
        ' The menu opens at the click point, given in the button's own coordinates.
        If context IsNot Nothing Then context.Show(btnMoreMenu, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' In view mode, items exist only while bOnline is set; offline the returned menu is empty. In
    ''' edit mode the menu holds an edit item, a conditions item and a snapshots item when those
    ''' tabs are visible, plus a third navigation item that is always added. Each lambda captures
    ''' RecordId as it was when the menu was built.
    ''' </summary>
    Private Function CreateContextMenu(isGridModeEditabled As Boolean, RecordId As Integer) As ContextMenuStrip
        Dim context As New ContextMenuStrip
        context.ShowImageMargin = False
        If Not isGridModeEditabled Then
            If bOnline Then
                Dim miShowEvents As New ToolStripMenuItem()
                miShowEvents.Text = sLanguage(1718)
                AddHandler miShowEvents.Click, Sub() ShowSnapshotEvents(RecordId)
                context.Items.Add(miShowEvents)
                Dim miDownload As New ToolStripMenuItem()
                miDownload.Text = "Save To DataBase"
                AddHandler miDownload.Click, Sub() StartProcessSnapshotFileToDB(RecordId)
                context.Items.Add(miDownload)
                Dim miDelete As New ToolStripMenuItem()
                miDelete.Text = sLanguage(1717)
                AddHandler miDelete.Click, Sub() DeleteSnapshotOnRecord(RecordId)
                context.Items.Add(miDelete)
            End If
        Else
            Dim miEdit As New ToolStripMenuItem()
            miEdit.Text = sLanguage(1715)
            AddHandler miEdit.Click, Sub() ChangeRecordInfo(RecordId)
            context.Items.Add(miEdit)


            ' The tab indexes 1, 3 and 0 used by these items are hard-coded and must match the
            ' order of pages in tabRecAdditions.
            If tabConditions.TabVisible Then
                Dim miRecordConditions As New ToolStripMenuItem()
                miRecordConditions.Text = sLanguage(1978)
                AddHandler miRecordConditions.Click, Sub()
                                                         tabRecAdditions.SelectedIndex = 1
                                                         ' Calls the handler directly because setting
                                                         ' SelectedIndex to the index already selected raises
                                                         ' no change event.
                                                         tabRecAdditions_SelectedIndexChanged(Nothing, Nothing)
                                                     End Sub
                context.Items.Add(miRecordConditions)
            End If
            If tabEventsInRec.TabVisible Then
                Dim miRecordSnapshots As New ToolStripMenuItem()
                miRecordSnapshots.Text = sLanguage(1976)
                AddHandler miRecordSnapshots.Click, Sub()
                                                        tabRecAdditions.SelectedIndex = 3
                                                        tabRecAdditions_SelectedIndexChanged(Nothing, Nothing)
                                                    End Sub
                context.Items.Add(miRecordSnapshots)
            End If

            Dim miShowEvents As New ToolStripMenuItem()
            miShowEvents.Text = sLanguage(1977)
            AddHandler miShowEvents.Click, Sub()
                                               tabRecAdditions.SelectedIndex = 0
                                               tabRecAdditions_SelectedIndexChanged(Nothing, Nothing)
                                           End Sub
            context.Items.Add(miShowEvents)

        End If
        Return context
    End Function

    'Update Snapshots for current Record in FlexGrid
    Private Sub UpdateSnapShotsList(Optional iRecordIndex As Integer = 0)
        'Если присутствующий сейчас Id Записи в Гриде и Id записи, чье Подсчитываем Количество Снапшотов - 1 в 1
        If iRecordIndex = 0 Then iRecordIndex = FlxRecordInfo(FlxRecordInfo.Row, 0)
        ' Uses the same edit-versus-view choice as the tab handler. An empty or missing record
        ' set, or no record under that id, leaves the list untouched.
        Dim oDataRecordsDefault As RecordsInfo = IIf(chkEdit.Checked, oDataRecordsNew, oDataRecords)
        If oDataRecordsDefault IsNot Nothing AndAlso oDataRecordsDefault.Length > 0 Then
            If oDataRecordsDefault("id" & iRecordIndex) Is Nothing Then Exit Sub
            FillListSnapshotsConfig(oDataRecordsDefault("id" & iRecordIndex))
        End If
    End Sub

#Region "New Functions mb"

    ''' <summary>
    ''' Check setting of SnapShot for SampleTime and RecordLength
    ''' </summary>
    ''' <param name="element"></param>
    ''' <param name="iParameter">
    ''' eSnapshotCalc.eSnapshotsDefaultConf - Check setting Snapshots By Default:
    '''     set Snapshots Count = 15
    ''' eSnapshotCalc.eSnapshotsMinConf - Check settings for acceptable minimal configuration by Size:
    '''     set Snapshots Count = 3
    ''' eSnapshotCalc.eSnapshotsSizeMinMax - Check settings for acceptable limits Size
    ''' </param>
    ''' <param name="bSet">Save returned Param</param>
    ''' <returns>Boolean True - Settings acceptable by Size</returns>
    Private Function CheckSetSnapshotsConfig(ByRef element As RecordInfo,
                              iParameter As eSnapshotCalc,
                              Optional bSet As Boolean = True) As Boolean

        ' Every branch derives sizes from the record length. Snapshots may take between 5% and 25%
        ' of iRecordSize, and both bounds use integer division. For example, iRecordSize 100000
        ' gives a minimum of 5000 and a maximum of 25000.
        Dim iTimeBefore As Integer = 0
        Dim iMinSnapshotsSize As Integer = 0
        Dim dSampleRate As Double = 1.0
        Dim dblTimeConversion As Double = 1.0
        If element.iRecordSize = 0 Then RecalcRecordSize()
        Dim MinSnapshotsSize As Integer = element.iRecordSize \ 20 '5% of Record Length
        Dim MaxSnapshotsSize As Integer = element.iRecordSize \ 4 '25% of Record Length

        'Calc SampleByte 
        If element.iTimeUnit = FenneVik.frmDataLogger.DatalogerSettings.eTimeUnit.ms Then
            ' Samples per second. A 100 ms span gives 1000/100 = 10. A span in seconds from 1 to
            ' 59 gives 1/span, so 5 s gives 0.2. Any other unit or span keeps the default of 1.0.
            dSampleRate = 1000 / element.iTimeSpan
        ElseIf element.iTimeUnit = FenneVik.frmDataLogger.DatalogerSettings.eTimeUnit.s Then
            If element.iTimeSpan >= 1 And element.iTimeSpan < 60 Then dSampleRate = 1 / element.iTimeSpan
        End If
        ' Raising the rate by 5% makes every size computed from it slightly larger. For example,
        ' 10 samples/s becomes 10.5.
        dSampleRate = 1.05 * dSampleRate

        '5% addition to SampleTime
        Dim SizeSample As Integer = element.GetCountByteInSample()
        'End Calc Sample Byte

        Select Case iParameter
            Case eSnapshotCalc.eSnapshotsDefaultConf
                Const DEF_SNAPSHOT_COUNTS As Integer = 15
                Dim SnapshotsSize = MinSnapshotsSize
                ' Rounds the minimum size up to the next multiple of 15 flash segments, and an
                ' exact multiple gains one full step. For example, with a minimum of 5000 and a
                ' 512-byte segment, the step is 7680 and the result is 5000 + 7680 - 5000 = 7680.
                SnapshotsSize = SnapshotsSize + (oDataLoggerInfo.iSizeSegmOfFlash * DEF_SNAPSHOT_COUNTS) - (SnapshotsSize Mod (DEF_SNAPSHOT_COUNTS * oDataLoggerInfo.iSizeSegmOfFlash))
                ' Seconds one snapshot can hold, rounded to an Integer on assignment. For example,
                ' 7680 / (15 × 20 bytes × 10.5) = 2.44 gives 2, so the half is 1 and the default
                ' falls back to the minimal configuration.
                iTimeBefore = SnapshotsSize / (DEF_SNAPSHOT_COUNTS * SizeSample * dSampleRate)
                Dim iCountSecAfterMainEvent As Integer = iTimeBefore / 2
                Dim iTimeAfter = 0
                ' Half of the capacity becomes the time before the event. Above 30 s both times
                ' are capped at 30, and above 300 s both are capped at 300. Between 2 and 30 s the
                ' time after stays 0.
                If iCountSecAfterMainEvent > 300 Then
                    iCountSecAfterMainEvent = 300
                    iTimeAfter = iCountSecAfterMainEvent
                ElseIf iCountSecAfterMainEvent > 30 Then
                    iCountSecAfterMainEvent = 30
                    iTimeAfter = iCountSecAfterMainEvent
                ElseIf iCountSecAfterMainEvent <= 1 Then
                    ' A default layout too small for more than one second retries with 3
                    ' snapshots. The bSet choice is passed through unchanged.
                    Return CheckSetSnapshotsConfig(element, eSnapshotCalc.eSnapshotsMinConf, bSet)
                End If
                If bSet Then
                    element.iSnapshotsSize = SnapshotsSize
                    element.SnapshotsCount = DEF_SNAPSHOT_COUNTS
                    element.iTimeBefore = iCountSecAfterMainEvent
                    element.iTimeAfter = iTimeAfter
                End If
                Return True

            Case eSnapshotCalc.eSnapshotsMinConf
                Const DEF_COUNT_SEC_AFTER_MAIN_EVENT As Integer = 3
                Dim SnapshotsSize = MaxSnapshotsSize
                ' Rounds the maximum down to a multiple of 3 flash segments. For example, 25000
                ' with 512-byte segments gives 25000 - 424 = 24576.
                SnapshotsSize = SnapshotsSize - (SnapshotsSize Mod (DEF_COUNT_SEC_AFTER_MAIN_EVENT * oDataLoggerInfo.iSizeSegmOfFlash))
                ' Continuing the example, 24576 / (3 × 20 × 10.5) = 39 s. The half, 19.5, rounds
                ' to 20, so the record gets 20 s before the event, 0 after, and 3 snapshots.
                iTimeBefore = SnapshotsSize / (DEF_COUNT_SEC_AFTER_MAIN_EVENT * SizeSample * dSampleRate)
                Dim iCountSecAfterMainEvent As Integer = iTimeBefore / 2
                Dim iTimeAfter = 0
                If iCountSecAfterMainEvent > 300 Then
                    iCountSecAfterMainEvent = 300
                    iTimeAfter = iCountSecAfterMainEvent
                ElseIf iCountSecAfterMainEvent > 30 Then
                    iCountSecAfterMainEvent = 30
                    iTimeAfter = iCountSecAfterMainEvent
                ElseIf iCountSecAfterMainEvent <= 1 Then
                    ' No smaller layout is tried after this one, so False means even 3 snapshots
                    ' cannot hold a second of data.
                    Return False
                End If
                If bSet Then
                    element.iSnapshotsSize = SnapshotsSize
                    element.SnapshotsCount = DEF_COUNT_SEC_AFTER_MAIN_EVENT
                    element.iTimeBefore = iCountSecAfterMainEvent
                    element.iTimeAfter = iTimeAfter
                End If
                Return True

            Case eSnapshotCalc.eSnapshotsSizeMinMax ' Проверка настроек SnapshotSize 
                'Compare value SnapshotsSize with limits
                Dim SnapshotsSize As Integer = (element.iTimeAfter + element.iTimeBefore) * (SizeSample * dSampleRate)
                Dim iMinimalSnapshotsSize = 0
                ' A zero count is replaced by 15 on the record itself, even when bSet is False.
                If element.SnapshotsCount = 0 Then element.SnapshotsCount = 15
                ' Bytes for one snapshot, rounded up to whole segments, times the count. For
                ' example, 20 s × 20 bytes × 10.5 = 4200, rounded up to 4608, times 3 gives 13824.
                iMinimalSnapshotsSize = (SnapshotsSize + oDataLoggerInfo.iSizeSegmOfFlash - (SnapshotsSize Mod oDataLoggerInfo.iSizeSegmOfFlash)) * element.SnapshotsCount 'SnapshotsSize of Current Configuration
                If iMinimalSnapshotsSize < MinSnapshotsSize Then
                    ' Below the 5% floor, the size is lifted to the floor spread over the
                    ' snapshots and rounded up to whole segments. For example, 5000 / 3 gives
                    ' 1667, then 1667 \ 512 + 1 = 4, so the size is 4 × 512 × 3 = 6144.
                    iMinimalSnapshotsSize = ((MinSnapshotsSize / element.SnapshotsCount) \ oDataLoggerInfo.iSizeSegmOfFlash + 1) * oDataLoggerInfo.iSizeSegmOfFlash * element.SnapshotsCount 'OK  Set Minimal Size for Snapshots
                ElseIf iMinimalSnapshotsSize > ((MaxSnapshotsSize / element.SnapshotsCount) \ oDataLoggerInfo.iSizeSegmOfFlash) * oDataLoggerInfo.iSizeSegmOfFlash * element.SnapshotsCount Then
                    Return False 'Величина Колличество секунд Превышает допустимый лимит 
                End If
                ' Only the total snapshot size is written back. The times and count are left as
                ' they were.
                If bSet Then element.iSnapshotsSize = iMinimalSnapshotsSize 'Add Snapshotssize in Param Snapshots by Size
                Return True


            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Calculates the limit of a Snapshot parameter for the Record
    ''' </summary>
    ''' <param name="element"></param>
    ''' <param name="iParameter">
    ''' eSnapshotCalc.eSnapshotTimeAfter - Get Parameter iTimeAfter
    ''' eSnapshotCalc.eSnapshotTimeBefore - Get Parameter iTimeBefore    
    ''' eSnapshotCalc.eSnapshotsCount - Get Max Parameter SnapshotsCount for allowed SnapshotsSize
    ''' eSnapshotCalc.eSnapshotsParamsCount - Get Max Count Parameters by Size SnapshotsSize
    ''' </param>
    ''' <returns></returns>
    Private Function CalcParamConfiguration(ByRef element As RecordInfo, iParameter As eSnapshotCalc) As Integer 'Получение Config параметров
        Dim iResult As Integer
        Dim iTotalLengthOfPeriodSeconds As Integer = 0
        Dim iCountParams As Integer = 0
        Dim dSampleRate As Double = 1.0
        Dim dblTimeConversion As Double = 1.0

        If element.iRecordSize = 0 Then RecalcRecordSize()
        Dim MinSnapshotsSize As Integer = element.iRecordSize \ 20 '5% of Record Length
        Dim MaxSnapshotsSize As Integer = element.iRecordSize \ 4 '25% of Record Length

        'Calc SampleByte 
        If element.iTimeUnit = FenneVik.frmDataLogger.DatalogerSettings.eTimeUnit.ms Then
            ' Same sample-rate derivation as CheckSetSnapshotsConfig, so the limits computed here
            ' agree with the checks made there.
            dSampleRate = 1000 / element.iTimeSpan
        ElseIf element.iTimeUnit = FenneVik.frmDataLogger.DatalogerSettings.eTimeUnit.s Then
            If element.iTimeSpan >= 1 And element.iTimeSpan < 60 Then dSampleRate = 1 / element.iTimeSpan
        End If
        dSampleRate = 1.05 * dSampleRate

        '5% to SampleTime   
        Dim SizeSample As Integer = element.GetCountByteInSample()


        Select Case iParameter
            Case eSnapshotCalc.eSnapshotTimeAfter, eSnapshotCalc.eSnapshotTimeBefore
                'Calc Common Param Time
                MaxSnapshotsSize = ((MaxSnapshotsSize / element.SnapshotsCount) \ oDataLoggerInfo.iSizeSegmOfFlash) * oDataLoggerInfo.iSizeSegmOfFlash * element.SnapshotsCount
                ' Seconds available per snapshot, floored. For example, 24576 / (3 × 20 × 10.5) =
                ' 39.
                iTotalLengthOfPeriodSeconds = CInt(Math.Floor(MaxSnapshotsSize / (element.SnapshotsCount * SizeSample * dSampleRate)))
                If iParameter = eSnapshotCalc.eSnapshotTimeAfter Then
                    ' One time limit is the total minus the other time, capped at 65535.
                    iResult = Math.Min(iTotalLengthOfPeriodSeconds - element.iTimeBefore, 65535)
                ElseIf iParameter = eSnapshotCalc.eSnapshotTimeBefore Then
                    iResult = Math.Min(iTotalLengthOfPeriodSeconds - element.iTimeAfter, 65535)
                End If

            Case eSnapshotCalc.eSnapshotsCount
                'iParameter = eSnapshotCalc.eSnapshotsCount - Get Max Parameter SnapshotsCount for allowed SnapshotsSize
                Dim iValSnapshotsCount As Integer
                ' Bytes one snapshot needs for the current times, rounded up to whole segments.
                ' For example, 20 s × 20 × 10.5 = 4200 becomes 4608.
                Dim iMinSnapshotsSize As Integer = (element.iTimeBefore + element.iTimeAfter) * SizeSample * dSampleRate
                'Calc Snapshot by SampleRate of SizeSample Minimum
                iMinSnapshotsSize = iMinSnapshotsSize + oDataLoggerInfo.iSizeSegmOfFlash - (iMinSnapshotsSize Mod oDataLoggerInfo.iSizeSegmOfFlash)
                ' How many such snapshots fit in the unrounded 25% maximum, capped at 25. For
                ' example, 25000 \ 4608 = 5.
                iValSnapshotsCount = MaxSnapshotsSize \ iMinSnapshotsSize
                iResult = Math.Min(iValSnapshotsCount, 25)

            Case eSnapshotCalc.eSnapshotsParamsCount
                'iParameter = eSnapshotCalc.eSnapshotsParamsCount - Get Max Count Parameters by Size SnapshotsSize
                'param Snapshotsize -> param count -> divide on count Parameters -> decrease on count datalengt for one parameter
                MaxSnapshotsSize = ((MaxSnapshotsSize / element.SnapshotsCount) \ oDataLoggerInfo.iSizeSegmOfFlash) * oDataLoggerInfo.iSizeSegmOfFlash * element.SnapshotsCount
                ' Bytes per sample that fit in the budget, minus the current sample size, halved,
                ' so each extra parameter counts as 2 bytes per sample. For example, 24576 / (3 ×
                ' 20 s × 10.5) gives 39, then (39 - 20) / 2 = 9.5, which rounds to 10.
                Dim iValCountParam As Integer = (Math.Floor(MaxSnapshotsSize / (element.SnapshotsCount * (element.iTimeBefore + element.iTimeAfter) * dSampleRate)) - element.GetCountByteInSample()) / 2
                ' The result is also capped by the logger's maximum number of parameters per
                ' record.
                iResult = Math.Min(iValCountParam, oDataLoggerInfo.iMaxCountParamsInRec)
                Return iResult
        End Select

        Return iResult
    End Function

#End Region

    Private Sub Record_ParamsCountChanged(sender As Object, e As EventArgs)
        ' Keyed by the grid row number, like txtDuration_KeyDown. Nothing happens outside edit
        ' mode or when no record exists under that key.
        Dim idRecord = "id" & FlxRecordInfo.Row
        Dim fEnableSnapShotsMode = False

        If chkEdit.Checked And oDataRecordsNew(idRecord) IsNot Nothing Then
            CheckCellParamAndConditionCount()

            'Обновляем список снапшотов
            If GetValueOfBits(oDataRecordsNew(idRecord), eBitsConfiguration.TypeOfRecord) = eTypeRecords.SnapShot Then
                UpdateSnapShotsList()
            End If
        End If
    End Sub

    Private Function CheckStateSnapshotsRecords(idRecord As Integer, idSnapshot As Integer) As Tuple(Of Integer, String)
        ' GetLastDateSnapShot supplies a state code and a date. The date text is only used when
        ' the state is none of the known ones.
        Dim SnapshotLastLoadTime As Tuple(Of Integer, Date) = GetLastDateSnapShot(idRecord, idSnapshot)
        Return GetTextStateSnapshotsRecord(SnapshotLastLoadTime.Item1, SnapshotLastLoadTime.Item2.ToString)
    End Function

    ''' <summary>
    ''' State and text of a Snapshot
    ''' </summary>
    ''' <param name="iState"></param>
    ''' <param name="sText"></param>
    ''' <returns></returns>
    Private Function GetTextStateSnapshotsRecord(iState As Integer, sText As String) As Tuple(Of Integer, String)

        ' Each of the four known states returns its own code with localized text. Any other code
        ' returns -1 with the caller's text, which here is a date.
        Select Case iState
            Case eSnapshotStates.Empty
                Return New Tuple(Of Integer, String)(eSnapshotStates.Empty, sLanguage(569))    '"empty"
            Case eSnapshotStates.Unreaded
                Return New Tuple(Of Integer, String)(eSnapshotStates.Unreaded, sLanguage(1894)) '"unreaded"
            Case eSnapshotStates.RecorderError
                Return New Tuple(Of Integer, String)(eSnapshotStates.RecorderError, sLanguage(1893)) '"recorder error"
            Case eSnapshotStates.Loaded
                Return New Tuple(Of Integer, String)(eSnapshotStates.Loaded, sLanguage(1892)) '"loaded"
            Case Else
                Return New Tuple(Of Integer, String)(-1, sText)
        End Select
    End Function

    Private Sub flxSnapShotsInfo_Paint(sender As Object, e As PaintEventArgs) Handles flxSnapShotsInfo.Paint
        ' In view mode each repaint realigns every download host to the right edge of its cell.
        ' Hosts are 85 pixels wide and one default row height, less iOneIndent, tall. This keeps
        ' them in step with the cells whenever the grid redraws.
        If Not chkEdit.Checked Then
            For Each objHost As HostedControl In CollButtonsInList(eListType.SnapShotsList).Values
                objHost.UpdatePosition(HostedControl.eAlign.Right, New Size(85, flxSnapShotsInfo.Rows.DefaultSize - eFlxConf.iOneIndent))
            Next
        End If
    End Sub


#Region "Download Files From Recorder"
    Private Sub btnDownload_Click(sender As Object, e As EventArgs)
        Dim btnDownload As Button = sender
        ' The snapshot number comes from the button's Name, set to its index when the button was
        ' created.
        Dim iSnapshot As Short = CInt(btnDownload.Name)
        Dim idRecord As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)
        ' The chosen snapshot is stored on the loaded record in oDataRecords, not the edit copy.
        ' This happens before the path, file name and data request are prepared.
        oDataRecords("id" & idRecord).iCurrentSnapshotId = iSnapshot

        Dim selRecord As RecordInfo = oDataRecords("id" & idRecord)
        Dim bIsFullRec As Boolean = False

        'Готовим данные по запрашиваемой записи
        SetPathAndNameForRecFile(eTypeRecords.SnapShot)
        ' Database output uses the .recdb extension; otherwise the default export extension is
        ' used.
        If bSaveInDBFile Then
            sDataLoggerFile = sExportPath & GetFileName(eTypeRecords.SnapShot) & ".recdb"
        Else
            sDataLoggerFile = sExportPath & GetFileName(eTypeRecords.SnapShot) & sFileExtensionByDefault
        End If

        If File.Exists(sDataLoggerFile) Then
            ' If the file already exists, Yes keeps the path and overwrites it. No switches to a
            ' numbered copy name. Cancel aborts before any data is requested.
            Dim res = isRequireFileRewrite()
            If res = MsgBoxResult.No Then
                sDataLoggerFile = Files.CreateCopyFileName(sDataLoggerFile, Files.GetIndexForCopyFile(sDataLoggerFile, 1), 1)
            ElseIf res = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        ' bIsFullRec is False, so only the selected snapshot's samples are requested.
        GetSampleSnapshotData(iSnapshot, bIsFullRec, True)
    End Sub

    Private Function CheckNewFileName(sNewFileName As AS_module.GetText) As Boolean
        ' Tries every snapshot id of the selected record from eSizes.eMinSnapshotsCount up to its
        ' count. Before each try it sets iCurrentSnapshotId and then evaluates the name delegate.
        ' It returns True at the first existing file and leaves iCurrentSnapshotId at that id, or
        ' at the last id tried. An empty range returns False.
        Dim idRecord As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)
        Dim IMaxSnapshotsCount = oDataRecords("id" & idRecord).SnapshotsCount
        For iSnapshotId As Integer = eSizes.eMinSnapshotsCount To IMaxSnapshotsCount
            oDataRecords("id" & idRecord).iCurrentSnapshotId = iSnapshotId
            If File.Exists(sNewFileName.Invoke) Then Return True
        Next

        Return False
    End Function
#End Region


End Class
