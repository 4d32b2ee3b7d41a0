' Loads the data logger form and keeps the record list grid in step with the record collection
' being edited. On load, SetCurrentDataloger is asked for one logger index at a time. The flags it
' returns are gathered in oMainInfoOfDatalogers, and CreateTabPages builds one tab per entry, with
' icons and text colour for priority, error and inactive loggers. Comment settings and per-tab
' comments are read next. bFormInit stays True through this setup and is cleared before the
' row/col event, the language text and the access check run. FlxRecordInfo_AfterEdit writes grid
' edits into oDataRecordsNew: a timespan typed into column 1 creates the row's record on first
' use. Type (column 2), memory (column 3) and checkbox (column 5) edits are stored in the record's
' iBitsConf, and the handler calls itself for any column it changes as a side effect.
Imports AS_module
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports HwParameters
Imports PLC
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports ScintillaNET

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements IMethodByName

    ''' <summary>
    ''' One dictionary of hosted controls, keyed by Integer, per member of eGridsWithButons.
    ''' InitCollectionButtonArays sizes and fills it, so it is Nothing until the form has loaded.
    ''' </summary>
    Private CollButtonsInList() As Dictionary(Of Integer, HostedControl)

    'for check changing of listcount for dataloger record

    Private Sub frmDataLogger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set before the Try so that the Finally block restores the default cursor whether setup
        ' succeeds or throws.
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Held True for all setup calls below and cleared just before
            ' RaiseEventBeforeRowColChange, SetLanguageText and the access-level check.
            bFormInit = True
            Dim iFirstTabPage As Integer = 0

            ' set entries interval to 2 seconds
            'one read entries cycle = 50 ms, write one cycle (if writecount < 8000) take on my pc ~ 20 ms
            'cycle for filling oProgrammParamBuffList take also max 50 ms
            tmrGetEntryCount.Interval = 2000

            ' In development mode the status label is shown, and the export path label gets a
            ' context menu with one entry that calls BackUpRecordSettings.
            If bNORROLIXDevelopment Then
                StatusLblInfo.Visible = True
                lblExportPath.ContextMenu = New ContextMenu
                lblExportPath.ContextMenu.MenuItems.Add(sLanguage(2107), Sub() BackUpRecordSettings())
            Else
                StatusLblInfo.Visible = False
            End If

            IniLoadPos(Me, "Datalogger")

            ' Must run before anything is stored in CollButtonsInList, because the array only
            ' exists after this call.
            InitCollectionButtonArays()

            ' The logger's times and dates are in the unit's clock format (wRTCType), as in frmSetClock_Load.
            InitRTC()
            ' Fills oMainInfoOfDatalogers, which the next call reads. A -2 access code throws
            ' here, and the Catch block then disables editing.
            CreateListDatalogers()

            With oMainInfoOfDatalogers
                ' Passes the logger count plus the index lists for priority, inactive and
                ' erroneous loggers. Tab i stands for list entry i.
                CreateTabPages(.DatalogersCount, .GetIdDatalogersWithPriority, .GetIdUnactiveDatalogers, .GetIdDatlogersWithError)
            End With


            InitSevList()

            'Set access to conf
            chkEdit_CheckedChanged(chkEdit, Nothing)

            'Set parent of controls
            SetParentForControlsByMainTabsChanged(tabMain.SelectedIndex)


            ' Reads the settings of the logger shown on the currently selected tab.
            GetDatalogerProperties(tabMain.SelectedIndex)

            ' The comment combo lists the numbers 1 to GetCommentsCount, and the first one is
            ' selected. With no comments it stays empty.
            If oMainInfoOfDatalogers.GetCommentsCount > 0 Then
                For i As Integer = 1 To oMainInfoOfDatalogers.GetCommentsCount
                    cmbCollOfComments.Items.Add(i)
                Next
                If cmbCollOfComments.Items.Count > 0 Then
                    cmbCollOfComments.SelectedIndex = 0
                End If
            End If

            ' Stores the comment properties under the selected tab index, so it must follow the
            ' tab creation above.
            GetCommentsForDataloger()
            TabsSnapshotInitialize()

            TabPathToFilePageInitialize(0)

            bFormInit = False

            'Set row/col to save settings in current row/col
            RaiseEventBeforeRowColChange()

            SetLanguageText()

            ' Editing is offered only when CheckLevel(0) passes and the connection is online.
            ' Otherwise a warning is shown and the edit checkbox stays disabled, although the form
            ' remains open.
            If CheckLevel(0) And bOnline Then
                chkEdit.Enabled = True
            Else
                NORROLIXMsgBox(sLanguage(1784) & " " & sLanguage(1783), MsgBoxStyle.Exclamation, sMessageTitle, -1)
                chkEdit.Enabled = False
            End If


            ' Status abfragen
            ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)


            ' Reached only when every setup step above finished without an exception.
            bDataloggerActiv = True
        Catch ex As Exception
            ' On any setup failure the form stays open read-only: edit is off, the logger is
            ' flagged inactive, and only clearing the configuration stays available.
            chkEdit.Enabled = False
            bDataloggerActiv = False
            cmdClearConf.Enabled = True
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Runs once for each comment number from 1 to GetCommentsCount. It reads that comment of the
    ''' current logger id and files it under the selected tab's index. A count of zero adds nothing.
    ''' </summary>
    Private Sub GetCommentsForDataloger()

        For iCount As Integer = 1 To oMainInfoOfDatalogers.GetCommentsCount
            Dim oCommentProps = GetCommentPropertysByID(oMainInfoOfDatalogers.GetCurrentIdDataloger(), iCount)
            Dim idTabPage As Integer = tabMain.SelectedIndex
            oMainInfoOfDatalogers.AddNewComment(idTabPage, iCount, oCommentProps)
        Next

    End Sub

    Private Sub InitCollectionButtonArays()
        ' The array length equals the number of names in eGridsWithButons. For example, three
        ' names give indexes 0 to 2, each with an empty dictionary.
        Dim iSize As Short = System.Enum.GetNames(GetType(eGridsWithButons)).Length

        ReDim CollButtonsInList(iSize - 1)

        For i As Integer = 0 To CollButtonsInList.Length - 1
            CollButtonsInList(i) = New Dictionary(Of Integer, HostedControl)
        Next

    End Sub

    ''' <summary>
    ''' index is a position in the logger list, not a logger id. The id is looked up first and
    ''' passed to GetSystemCode, and the code is stored back under the position.
    ''' </summary>
    Private Sub SetSystemCodeForDataloger(ByVal index As Integer)
        Dim iDatalogerID As Integer = oMainInfoOfDatalogers.GetIdOfItemDataloger(index)
        oMainInfoOfDatalogers.SetSystemCode(index, GetSystemCode(iDatalogerID))
    End Sub

    ''' <summary>
    ''' Tab 0 is kept and all later tabs are rebuilt. Priority tabs are tagged "Priority" or "Error"
    ''' plus their own running count, and other tabs get their own running number as text. Example:
    ''' count 3, priority {0}, inactive {2} gives Tag "Priority0" with the priority icon, then "0",
    ''' then "1" with the grey icon and dark text.
    ''' </summary>
    Private Sub CreateTabPages(ByVal iTabsCount As Integer, ByVal PriorityIndex As Integer(), ByVal UnactiveIndex As Integer(), ByVal WithErrorIndex As Integer())
        Dim iCurrentPage As Integer = 0
        Dim PriorityCounter As Integer = 0

        'remove all tabs if tabspagecount >1 (leave by 0 index ONE tabpage in tabMain)
        For iTabPage As Integer = tabMain.TabPages.Count - 1 To 1 Step -1
            ' Removing from the highest index down keeps the indexes of the pages not yet removed
            ' from shifting.
            tabMain.TabPages.RemoveAt(iTabPage)
        Next

        ' At least one tab always exists. This matches the single default entry
        ' CreateListDatalogers adds when no logger is found.
        If iTabsCount < 1 Then
            iTabsCount = 1
        End If

        For i As Integer = 0 To iTabsCount - 1
            ' Page 0 survives the removal above, so only indexes beyond the current page count get
            ' a new page.
            If i >= tabMain.TabPages.Count Then
                Dim oTabPageTemp As New C1DockingTabPage
                oTabPageTemp.Name = "TabPage" & i.ToString
                oTabPageTemp.Text = sLanguage(1975)

                tabMain.TabPages.Add(oTabPageTemp)
            End If

            tabMain.TabPages(i).TabVisible = True

            ' The error icon is used only on priority tabs; an error on a non-priority tab gives
            ' no icon here.
            If PriorityIndex.Contains(i) Then
                If WithErrorIndex.Contains(i) Then
                    tabMain.TabPages(i).Image = My.Resources.PriorityError.ToBitmap
                    tabMain.TabPages(i).Tag = "Error" & PriorityCounter
                Else
                    tabMain.TabPages(i).Image = My.Resources.Priority.ToBitmap
                    tabMain.TabPages(i).Tag = "Priority" & PriorityCounter
                End If

                PriorityCounter += 1
            Else
                tabMain.TabPages(i).Tag = CStr(iCurrentPage)
                iCurrentPage += 1
                tabMain.TabPages(i).Image = Nothing
            End If

            ' An inactive tab always shows the grey icon, replacing any priority or error icon set
            ' just above.
            If UnactiveIndex.Contains(i) Then
                tabMain.TabPages(i).Image = My.Resources.grey_16.ToBitmap
                tabMain.TabPages(i).TabForeColor = SystemColors.ControlDark
            Else
                tabMain.TabPages(i).TabForeColor = SystemColors.ControlText
                If Not PriorityIndex.Contains(i) Then tabMain.TabPages(i).Image = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    ''' Queries logger indexes 0, 1, 2, ... until bit 3 of the code is set or -1 is returned. A -2
    ''' ends it with an exception. Nothing else stops the loop.
    ''' </summary>
    Private Sub CreateListDatalogers()
        Dim iDatalogerIndex As Integer = 0

        ' Element 0 holds the configuration bit fields (or -1/-2), and element 1 holds the
        ' protocol version.
        Dim iCodeDataloger As Integer() = New Integer(1) {}
        'iCodeRec[0] = values of conf bits, iCodeRec[1] = version of datalogger

        Dim bIsLogger As Boolean
        Dim bIsPrio As Boolean
        Dim bIsFinish As Boolean = False

        ' Cleared first so that reloading never appends to an older list.
        oMainInfoOfDatalogers.ClearInfo()

        Do Until bIsFinish

            iCodeDataloger = SetCurrentDataloger(iDatalogerIndex)

            'check failuer of access in PLC
            If iCodeDataloger(0) = -2 Then
                ' The -2 code aborts the whole form load through the Catch in frmDataLogger_Load.
                Throw New System.InvalidOperationException(sLanguage(491))
            End If

            'there is no dataloger with priority (iCodeRec(0)=-1)
            If iCodeDataloger(0) = -1 Then
                ' Any entries already collected are discarded and replaced by a single priority
                ' entry with id 0 and version -1.
                oMainInfoOfDatalogers.ClearInfo()
                oMainInfoOfDatalogers.AddInfoOfNewDataloger(True, 0)
                bIsFinish = True
                oMainInfoOfDatalogers.DatalogerVersion = -1
            Else

                ' Bit 0 marks a present logger, bit 1 priority and bit 3 the last index. Bit 2
                ' (priority record) and bit 4 (configuration error) are read further down.
                bIsLogger = GetValueFromBits(iCodeDataloger(0), 0, 1)
                bIsPrio = GetValueFromBits(iCodeDataloger(0), 1, 1)
                bIsFinish = GetValueFromBits(iCodeDataloger(0), 3, 1)

                If bIsLogger Then
                    ' An index whose bit 0 is clear is not added but is still counted, so ids in
                    ' the list can have gaps.
                    oMainInfoOfDatalogers.AddInfoOfNewDataloger(bIsPrio, iDatalogerIndex)

                    If GetValueFromBits(iCodeDataloger(0), 2, 1) Then
                        oMainInfoOfDatalogers.DatalogerHasPriorytyRec(iDatalogerIndex)
                    End If
                End If

                Dim ProtokollVers As Integer = iCodeDataloger(1)
                ' Overwritten on every pass, so the version of the last index read is the one
                ' kept.
                oMainInfoOfDatalogers.DatalogerVersion = ProtokollVers

                If GetValueFromBits(iCodeDataloger(0), 4, 1) Then
                    ' The error flag is recorded for the index even when bit 0 showed no logger
                    ' there.
                    oMainInfoOfDatalogers.ErrorInConfOfDataloger(iDatalogerIndex, True)
                End If
            End If

            iDatalogerIndex += 1
        Loop

        Dim iDatalogerId As Integer

        ' Comment settings are fetched by logger id but stored by list position.
        For iCount As Integer = 0 To oMainInfoOfDatalogers.DatalogersCount - 1
            iDatalogerId = oMainInfoOfDatalogers.GetIdOfItemDataloger(iCount)
            Dim sCodeCommentVersions As String = GetCommentsSettings(iDatalogerId)

            SetCommentSettingsForDataloger(iCount, sCodeCommentVersions)
        Next

    End Sub
    'returns datalogerVersion from current active dataloger
    Private Function GetDatalogerVersion() As Integer
        ' Always queries index 0. It returns -1 when the code is 0 or negative, which covers -1,
        ' -2 and a code with no bits set; otherwise it returns the version element.
        Dim iCodeDataloger As Integer() = New Integer(1) {}
        iCodeDataloger = SetCurrentDataloger(0)
        If iCodeDataloger(0) <= 0 Then Return -1

        Return iCodeDataloger(1)
    End Function


    ''' <summary>
    ''' The priority flag of the current logger selects what GetInfoRecordLogger reads. Controls and
    ''' grids are only reset after a successful read, and a failed read returns False with the form
    ''' unchanged.
    ''' </summary>
    Private Function GetCommonInfoLogger() As Boolean

        Dim bIsPrio As Boolean = oMainInfoOfDatalogers.IsCurrentDatalogerWithPriority

        If GetInfoRecordLogger(bIsPrio) Then
            SetVisibleControlsVersionDependent(oMainInfoOfDatalogers.GetCommentsCount)

            SetInitialGridsSettings(bIsPrio)
            Return True
        End If

        Return False
    End Function

    Private Sub SetVisibleControlsVersionDependent(ByVal CommentsCount As Integer)
        ' Both cases hide tabRecSettings; the comment count only decides whether cmdComments is
        ' shown and enabled.
        Select Case CommentsCount

            Case Is <= 0
                tabRecSettings.TabVisible = False
                cmdComments.Enabled = False
                cmdComments.Visible = False

            Case Is > 0
                tabRecSettings.TabVisible = False
                cmdComments.Visible = True
                cmdComments.Enabled = True

        End Select

    End Sub

    ''' <summary>
    ''' Records are keyed "id" plus the grid row, so row 3 maps to "id3". Columns 2, 3 and 5 are
    ''' also reached by the handler calling itself after it changes those cells in code.
    ''' </summary>
    Private Sub FlxRecordInfo_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles FlxRecordInfo.AfterEdit
        Dim iColNum As Integer = e.Col
        Dim iRowNum As Integer = e.Row

        Dim sIndex As String = "id" & iRowNum

        Select Case iColNum
            'change timespan
            Case 1
                Dim bIsNewRecord As Boolean = False

                ' An empty timespan cell changes nothing in this branch; only the level stamp at
                ' the end is applied.
                If Not String.IsNullOrEmpty(FlxRecordInfo(iRowNum, iColNum)) Then
                    'creates new record and added this at the end of list
                    If oDataRecordsNew.Length = 0 Or oDataRecordsNew.Length > 0 AndAlso oDataRecordsNew.oDataRecord(sIndex) Is Nothing Then
                        ' A record is created when the collection is empty or holds nothing under
                        ' this row's key, and bIsNewRecord then changes the later steps.
                        bIsNewRecord = True

                        Dim oNewRecord As New RecordInfo
                        oNewRecord.idRecord = iRowNum

                        'set default settings for new record
                        FlxRecordInfo.SetCellCheck(iRowNum, 5, CheckEnum.Unchecked)
                        ' A new record starts with memory type 0, an unchecked column 5 and an
                        ' empty column 9.
                        oNewRecord.iBitsConf = SetValueOfBits(oNewRecord.iBitsConf, eBitsConfiguration.TypeMemory, 0)
                        FlxRecordInfo.SetData(iRowNum, 9, DBNull.Value)

                        oNewRecord.dataRecords = oDataRecordsNew

                        'set default level for new record
                        oNewRecord.iLevel = wAktLevel

                        ' Added before the list and event setup calls below, because they look the
                        ' record up by this row.
                        oDataRecordsNew.Add(oNewRecord)
                        'Add new record - sets for this event for controls in list
                        UpdateInfoInRecordsList(iRowNum)

                        SetEventsOfRecInList(oNewRecord)

                        tabRecAdditions.SelectedIndex = 0

                        AllowEditGridsOfRec(iRowNum)

                        ' From protocol version 1 on, a new record starts with a condition-driven
                        ' duration of 0.
                        If oDataLoggerInfo.iVersOfProtocol > 0 Then
                            oDataRecordsNew.oDataRecord(sIndex).iDurationRecByCondition = 0
                        End If

                        'Records count changed
                        AddHandler oNewRecord.ParamsOrConditionsCountChanged, AddressOf Record_ParamsCountChanged

                        ' With at least one record present, clearing the edited configuration and
                        ' writing events become possible.
                        cmdClearEditConf.Enabled = True
                        chkWriteEvents.Enabled = True
                    End If

                    ' The cell text is parsed into an amount and a unit. A negative amount means
                    ' the text was not recognised, and the branch then stops.
                    Dim oTimeSpanInfo As KeyValuePair(Of Integer, DatalogerSettings.eTimeUnit) = DatalogerSettings.GetKeyValueByName(FlxRecordInfo(iRowNum, 1))

                    Dim iTimeSpan As Integer = oTimeSpanInfo.Key
                    Dim iTimeUnit As Integer = oTimeSpanInfo.Value

                    If iTimeSpan >= 0 Then
                        ' The following steps run only when the parsed amount differs from the
                        ' stored iTimeSpan.
                        If oDataRecordsNew.oDataRecord(sIndex).iTimeSpan <> iTimeSpan Then
                            'change Timespan and set Datarecordinstance with changes in dataRecords
                            Dim oSnapshotRecord As RecordsInfo
                            Dim oSnapshotRec As RecordInfo

                            If oDataLoggerInfo.iVersOfProtocol > 0 Then
                                ' Applies to an existing snapshot record. The stored span becomes
                                ' a TimeSpan in milliseconds when its unit is ms and in seconds
                                ' otherwise, and is compared with the new one.
                                If bIsNewRecord = False AndAlso GetValueOfBits(oDataRecordsNew.oDataRecord(sIndex).iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeRecords.SnapShot Then
                                    If DatalogerSettings.isTimeSpanLess(iTimeSpan, iTimeUnit, IIf(oDataRecordsNew.oDataRecord(sIndex).iTimeUnit = DatalogerSettings.eTimeUnit.ms, TimeSpan.FromMilliseconds(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan), TimeSpan.FromSeconds(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan))) Then
                                        ' Only the clone gets the shorter span, so a rejected
                                        ' change leaves the live record untouched.
                                        oSnapshotRecord = oDataRecordsNew.Clone()
                                        oSnapshotRec = oSnapshotRecord.oDataRecord(sIndex)
                                        oSnapshotRec.iTimeSpan = iTimeSpan
                                        Select Case iTimeUnit
                                            Case DatalogerSettings.eTimeUnit.ms
                                                ' Unit codes are ms = 0, s = 1, min = 2. The bits
                                                ' are computed from the live record and assigned to
                                                ' the clone.
                                                oSnapshotRec.iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 0)

                                            Case DatalogerSettings.eTimeUnit.s
                                                oSnapshotRec.iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 1)

                                            Case DatalogerSettings.eTimeUnit.min
                                                oSnapshotRec.iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 2)

                                        End Select

                                        ' When the snapshot sizes do not fit the shorter span, the
                                        ' cell shows the stored span again, the edit is cancelled
                                        ' and the handler ends here.
                                        If Not CheckSetSnapshotsConfig(oSnapshotRec, eSnapshotCalc.eSnapshotsSizeMinMax, False) Then
                                            NORROLIXMsgBox(sLanguage(1685), MsgBoxStyle.Exclamation, sMessageTitle, -1)
                                            FlxRecordInfo.SetData(iRowNum, 1, DatalogerSettings.ConvertTimeToDHMS(oDataRecordsNew.oDataRecord(sIndex).iTimeUnit, oDataRecordsNew.oDataRecord(sIndex).iTimeSpan))
                                            e.Cancel = True

                                            Exit Sub
                                        End If


                                    ElseIf oDataRecordsNew.oDataRecord(sIndex).iTimeUnit = DatalogerSettings.eTimeUnit.s Then
                                        ' When a seconds-based snapshot span grows, the times
                                        ' before and after are raised to at least twice the new
                                        ' amount. Example: new span 30 and iTimeBefore 40 give
                                        ' iTimeBefore 60, while an iTimeAfter of 90 stays.
                                        If DatalogerSettings.isTimeSpanGreater(iTimeSpan, iTimeUnit, TimeSpan.FromSeconds(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan)) Then
                                            If oDataRecordsNew.oDataRecord(sIndex).iTimeAfter < 2 * iTimeSpan Then
                                                oDataRecordsNew.oDataRecord(sIndex).iTimeAfter = 2 * iTimeSpan
                                            End If

                                            If oDataRecordsNew.oDataRecord(sIndex).iTimeBefore < 2 * iTimeSpan Then
                                                oDataRecordsNew.oDataRecord(sIndex).iTimeBefore = 2 * iTimeSpan
                                            End If

                                        End If

                                    End If

                                End If

                            End If

                            ' The new amount reaches the live record only after the snapshot
                            ' checks above have passed.
                            oDataRecordsNew.oDataRecord(sIndex).iTimeSpan = iTimeSpan

                            ' Unit bits are written only when the logger's bit layout defines a
                            ' TimeUnit field.
                            If oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TimeUnit) Then
                                Select Case iTimeUnit
                                    Case DatalogerSettings.eTimeUnit.ms
                                        oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 0)

                                    Case DatalogerSettings.eTimeUnit.s
                                        oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 1)

                                    Case DatalogerSettings.eTimeUnit.min
                                        oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TimeUnit, 2)
                                End Select
                            End If


                            If oDataLoggerInfo.iVersOfProtocol > 0 Then
                                ' Resets the type to Base for a new record, for a snapshot below
                                ' the allowed span index, or for any record whose span is greater
                                ' than 60 seconds.
                                If bIsNewRecord Or ((GetValueOfBits(oDataRecordsNew.oDataRecord(sIndex).iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeRecords.SnapShot) And DatalogerSettings.isTimeSpanLess(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan, oDataRecordsNew.oDataRecord(sIndex).iTimeUnit, oDataLoggerInfo.iAllowIndexOfTimespan) Or DatalogerSettings.isTimeSpanGreater(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan, oDataRecordsNew.oDataRecord(sIndex).iTimeUnit, TimeSpan.FromSeconds(60))) Then
                                    FlxRecordInfo.SetData(iRowNum, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))
                                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeOfRecord, 0)

                                    If bIsNewRecord = False Then
                                        ' An existing record is passed through the column 2 branch
                                        ' so that the Base bits and the storage rules apply. A new
                                        ' record skips it.
                                        FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 2))
                                    End If

                                    If oDataLoggerInfo.iVersOfProtocol > 1 Then
                                        ' From protocol version 2 on, the record also takes the id
                                        ' of the active comment.
                                        oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.CommentId, GetActiveCommentId(False))
                                    End If

                                End If
                            Else
                                ' With protocol version 0 the grid always shows Base, and the type
                                ' bits are not touched.
                                FlxRecordInfo.SetData(iRowNum, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))
                            End If

                            Dim bChangeOfMemory As Boolean = False

                            ' Memory type 0 is forced when the logger reports no flash, or when
                            ' the unit is 1 and the span is below the allowed index. Otherwise
                            ' type 1 is set unless the bits already hold it.
                            If oDataLoggerInfo.iSizeOfFlash = 0 Or (iTimeUnit = 1 And DatalogerSettings.isTimeSpanLess(oDataRecordsNew.oDataRecord(sIndex).iTimeSpan, oDataRecordsNew.oDataRecord(sIndex).iTimeUnit, oDataLoggerInfo.iAllowIndexOfTimespan)) Then
                                FlxRecordInfo.SetData(iRowNum, 3, sMemoryType(0))
                                FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 3))
                                bChangeOfMemory = True
                            Else
                                If GetValueOfBits(oDataRecordsNew.oDataRecord(sIndex).iBitsConf, eBitsConfiguration.TypeMemory) <> 1 Then
                                    FlxRecordInfo.SetData(iRowNum, 3, sMemoryType(1))
                                    FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 3))
                                    bChangeOfMemory = True
                                End If
                            End If

                            'If grid have no params, memory and counditions count not counted (with one param or condition - contained with timespan 0; max always >0) 
                            If oDataRecordsNew.oDataRecord(sIndex).ParamsCount > 0 Then
                                ' Size and duration are recalculated only when the record has
                                ' parameters.
                                RecalcRecordSize()

                                FlxRecordInfo.SetData(iRowNum, 4, ConvertDurationToDHMS(oDataRecordsNew.oDataRecord(sIndex).CalcDurationbyRecord))
                            End If

                            If bIsNewRecord Or bChangeOfMemory Then
                                ' A new record or a memory switch is reported as a change of the
                                ' record count so that dependent totals refresh.
                                RecordsCountChanged(Nothing, New RecordsInfo.newEventArgs(oDataRecordsNew.oDataRecords.Count))
                            Else
                                If GetValueOfBits(oDataRecordsNew.oDataRecord(sIndex).iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeRecords.SnapShot Then

                                    'first record with snapshot, check settings of SNP
                                    'on first run after dataloger initialisation this will do nothing

                                    CheckSetSnapshotsConfig(oDataRecordsNew.oDataRecord(sIndex), eSnapshotCalc.eSnapshotsSizeMinMax, True)


                                    FillListSnapshotsConfig(oDataRecordsNew.oDataRecord(sIndex))

                                End If
                            End If

                            If oDataLoggerInfo.iVersOfProtocol > 1 Then
                                ' From protocol version 2 on, the value 65535 with unit 2 on a
                                ' priority logger checks column 5 and runs its branch, which sets
                                ' eRCVid.
                                If iTimeSpan = 65535 And iTimeUnit = 2 And oMainInfoOfDatalogers.IsCurrentDatalogerWithPriority Then
                                    FlxRecordInfo.SetCellCheck(iRowNum, 5, CheckEnum.Checked)

                                    FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 5))
                                End If
                            End If

                            If bIsNewRecord Then
                                ' Runs only for new records, after the type and memory have been
                                ' settled above.
                                CheckCellParamAndConditionCount()
                            End If

                        End If
                    End If
                End If

                ' tabactive index
            Case 2
                ' Type codes stored in the bits are Base = 0, SnapShot = 1 and Extended = 2.
                If FlxRecordInfo.GetData(iRowNum, 2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base) Then
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeOfRecord, 0)

                ElseIf FlxRecordInfo.GetData(iRowNum, col:=2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.SnapShot) Then

                    ' SnapShot is accepted only if the default snapshot configuration fits. It
                    ' then forces column 5 checked and memory type 1, and runs both branches.
                    If CheckSetSnapshotsConfig(oDataRecordsNew.oDataRecord(sIndex), eSnapshotCalc.eSnapshotsDefaultConf, True) Then

                        oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeOfRecord, 1)

                        FlxRecordInfo.SetCellCheck(row:=iRowNum, col:=5, value:=CheckEnum.Checked)
                        FlxRecordInfo.SetData(row:=iRowNum, col:=3, value:=sMemoryType(1))
                        FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 5))
                        FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 3))

                        AllowEditGridsOfRec(iRowNum)
                        tabSnapShots.TabVisible = True

                        'Contain information about snapshots of SNC by diff timeunits  for current sNC by valueid
                        FillListSnapshotsConfig(oDataRecordsNew.oDataRecord(sIndex))
                    Else
                        ' When the snapshot check fails, the cell shows the previous type from the
                        ' bits again. This applies only when that type was Base or Extended.
                        Select Case GetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeOfRecord)
                            Case eTypeRecords.Base
                                FlxRecordInfo.SetData(iRowNum, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))

                            Case eTypeRecords.Extended
                                FlxRecordInfo.SetData(iRowNum, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended))

                        End Select
                    End If

                ElseIf FlxRecordInfo.GetData(iRowNum, 2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended) Then
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeOfRecord, 2)
                End If


                'set storege for base and extended recordtype is always FLASH 
                If FlxRecordInfo.GetData(iRowNum, 2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base) Or FlxRecordInfo.GetData(iRowNum, 2) = [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended) Then

                    ' Rewriting memory type 0 re-runs column 3, which turns a non-Base type into
                    ' Base. Example: Extended with type 0 goes col 2, col 3, then col 2 as Base,
                    ' then col 3 again, where Base ends the chain.
                    If FlxRecordInfo.GetData(iRowNum, 3) = sMemoryType(0) Then
                        FlxRecordInfo.SetData(iRowNum, 3, sMemoryType(0))

                        'change memorytype raise event ony with active index =1
                        FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 3))
                    End If

                    tabSnapShots.TabVisible = False
                End If

                ' The condition durations and the parameter/condition count check follow every
                ' type edit.
                ShowDurationInConditions(oDataRecordsNew.oDataRecord(sIndex))
                CheckCellParamAndConditionCount()

                ' active index
            Case 3
                ' Memory type 0 always pairs with type Base, and from protocol version 1 on the
                ' column 2 branch is run to apply its effects.
                If FlxRecordInfo.GetData(iRowNum, 3) = sMemoryType(0) Then
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeMemory, 0)

                    If FlxRecordInfo.GetData(iRowNum, 2) <> [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base) Then
                        FlxRecordInfo.SetData(iRowNum, col:=2, value:=[Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))

                        If oDataLoggerInfo.iVersOfProtocol > 0 Then
                            FlxRecordInfo_AfterEdit(FlxRecordInfo, New RowColEventArgs(iRowNum, 2))
                        End If
                    End If
                Else
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = SetValueOfBits(oDataRecordsNew.oDataRecord(sIndex), eBitsConfiguration.TypeMemory, 1)
                End If

                RecalcRecordSize()
                'grid have no params
                If oDataRecordsNew.oDataRecord(sIndex).ParamsCount > 0 Then
                    FlxRecordInfo.SetData(iRowNum, 4, ConvertDurationToDHMS(oDataRecordsNew.oDataRecord(sIndex).CalcDurationbyRecord))
                End If

                ' Always reported as a record count change so that memory totals update.
                RecordsCountChanged(Nothing, New RecordsInfo.newEventArgs(oDataRecordsNew.oDataRecords.Count))

                'event after change checkbox of write snapshot, snp id and rcv id 
            Case 5
                If FlxRecordInfo.GetCellCheck(iRowNum, iColNum) = CheckEnum.Checked Then
                    ' Checking the box sets eRCVid and unchecking clears it, as the list shows the bit.
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = oDataRecordsNew.oDataRecord(sIndex).iBitsConf Or eBitsReccurenceConditions.eRCVid

                Else
                    oDataRecordsNew.oDataRecord(sIndex).iBitsConf = oDataRecordsNew.oDataRecord(sIndex).iBitsConf And Not eBitsReccurenceConditions.eRCVid

                End If
        End Select

        ' After every branch, an existing record is stamped with the current access level; the
        ' guard skips an empty collection or a missing key.
        If oDataRecordsNew.Length > 0 AndAlso Not oDataRecordsNew.oDataRecord(sIndex) Is Nothing Then
            oDataRecordsNew.oDataRecord(sIndex).iLevel = wAktLevel
        End If
    End Sub

    Private Sub Record_FalseDataDetected(sender As Object, e As EventArgs)
        ' The sender must be a RecordInfo. It is passed on for selecting the affected record.
        Dim oChangedRecord As RecordInfo = sender

        SelectRecordWithFalseData(oChangedRecord)
    End Sub

End Class
