' Fills the data-logger form's grids from device and record information, and handles closing and
' keyboard shortcuts. SetInfoInList does the core work. A RecordsInfo argument fills the record,
' condition and event grids row by row, and each record also gets a list button and its condition
' rows through SetConditionsInList. Any other object is read as device info for the device and
' memory grids. The closing handler and the Alt+F4 path share the edit checkbox, bClose and
' bDataloggerActiv to decide whether to prompt, export or cancel. Ctrl+E starts a background
' sample read, and task continuations handle its outcome.
Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Display texts for a record's memory type, indexed by the memory-type bits value 0, 1 or 2.
    ''' </summary>
    Private sMemoryType() As String
    ''' <summary>
    ''' Text put into column 2 of the events grid for any allowed event id above
    ''' DatalogerSettings.MaxIdEvents.
    ''' </summary>
    Private sCustomEvent As String
    ''' <summary>
    ''' When set in edit mode, closing asks whether to export the new configuration and always
    ''' closes; when clear, closing asks for confirmation and may be cancelled.
    ''' </summary>
    Private bClose As Boolean
    ''' <summary>
    ''' Last sample read started with Ctrl+E; its fault and success continuations are attached right
    ''' after it starts.
    ''' </summary>
    Private oTask As Task
    ''' <summary>
    ''' Memory grids keyed 0, 1 and 2 for RAM, flash and USB size; a key that is not present is
    ''' skipped, so only registered grids are updated.
    ''' </summary>
    Private oCollMemoryInfo As Dictionary(Of Integer, C1.Win.C1FlexGrid.C1FlexGrid)
    ''' <summary>
    ''' While True, Ctrl+E starts tmrGetEntryCount instead of reading a sample.
    ''' </summary>
    Private bFormInit As Boolean

    ''' <summary>
    ''' A Date whose OLE automation value is 0 is shown as an empty cell; this includes an unset
    ''' Date, whose ToOADate returns 0.
    ''' </summary>
    Private Function DateToString(ByVal oDateValue As Date) As String
        If oDateValue.ToOADate = 0 Then Return String.Empty

        Return oDateValue.ToString
    End Function

#Region " set device info into Grid"

    ''' <summary>
    ''' Discards the success flag, so a failure while filling the device grid goes unnoticed by the
    ''' caller.
    ''' </summary>
    Private Sub SetDeviceInfoInList(ByVal oDataInfo As DataLoggerInfo, ByVal isRequiredGridClear As Boolean)
        SetInfoInList(oDataInfo, isRequiredGridClear)
    End Sub

    ''' <summary>
    ''' Returns False when filling the record grids threw an exception, True otherwise.
    ''' </summary>
    Private Function SetRecordsInfoInList(ByVal oDataInfo As RecordsInfo, ByVal isRequiredGridClear As Boolean) As Boolean
        Return SetInfoInList(oDataInfo, isRequiredGridClear)
    End Function

    ''' <summary>
    ''' Only a RecordsInfo takes the records branch. Anything else is accessed late-bound through
    ''' With oData, so it must expose the device members used below, or the exception makes the
    ''' function return False. Grids already written stay partly filled on failure.
    ''' </summary>
    Private Function SetInfoInList(ByVal oData As Object, ByVal bGridClear As Boolean) As Boolean
        Try
            If (TypeOf (oData) Is RecordsInfo) = False Then
                ' setting of Device Info ====================================================
                If bGridClear Then
                    ' Clears from column 1 so column 0 keeps its row names, which
                    ' SetNameGridOfDevice then rewrites.
                    flxDeviceInfo.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 0, 1, flxDeviceInfo.Rows.Count - 1, flxDeviceInfo.Cols.Count - 1)
                End If
                SetNameGridOfDevice()
                With oData

                    ' Rows are addressed by fixed index: 0 iMaxCountRecords, 1 iMaxCountRecords_1,
                    ' 2 params per record, 3 conditions, 4 events with the custom-event count
                    ' appended, 5 last record time, 6 protocol version. Rows 5 and 6 use column
                    ' index 1 instead of the "Value" column name.
                    flxDeviceInfo.SetData(0, "Value", .iMaxCountRecords)
                    flxDeviceInfo.SetData(2, "Value", .iMaxCountParamsInRec)
                    flxDeviceInfo.SetData(1, "Value", .iMaxCountRecords_1)
                    flxDeviceInfo.SetData(3, "Value", .iMaxCountConditions)
                    flxDeviceInfo.SetData(4, "Value", .iMaxCountEventsInRec & " (+ " & sLanguage(1698) & " " & .iCountCustomEvents & " )")
                    flxDeviceInfo.SetData(5, 1, DateToString(.TimeLastRecord))
                    flxDeviceInfo.SetData(6, 1, .iVersOfProtocol)

                    ' Sizes the grid to show every row without scrolling: row count times the
                    ' first row's display height, plus 2.
                    flxDeviceInfo.Height = (flxDeviceInfo.Rows.Count * flxDeviceInfo.Rows(0).HeightDisplay) + 2
                    If oCollMemoryInfo.ContainsKey(0) Then
                        ' Sizes are divided by 1024 and rounded to two places, so 1536 becomes
                        ' "1.5 KB". A size of 0 or less hides the grid but still writes " 0 KB"
                        ' into it.
                        If .iSizeOfRam > 0 Then
                            oCollMemoryInfo(0).Visible = True
                            oCollMemoryInfo(0).SetData(0, 1, Math.Round(.iSizeOfRam / 1024, 2) & " KB")
                        Else
                            oCollMemoryInfo(0).Visible = False
                            oCollMemoryInfo(0).SetData(0, 1, " 0 KB")
                        End If

                    End If
                    If oCollMemoryInfo.ContainsKey(1) Then
                        If .iSizeOfFlash > 0 Then
                            oCollMemoryInfo(1).Visible = True
                            oCollMemoryInfo(1).SetData(0, 1, Math.Round(.iSizeOfFlash / 1024, 2) & " KB")
                        Else
                            oCollMemoryInfo(1).Visible = False
                            oCollMemoryInfo(1).SetData(0, 1, " 0 KB")
                        End If

                    End If
                    If oCollMemoryInfo.ContainsKey(2) Then
                        If .iSizeofUSB > 0 Then
                            oCollMemoryInfo(2).Visible = True
                            oCollMemoryInfo(2).SetData(0, 1, Math.Round(.iSizeofUSB / 1024, 2) & " KB")
                        Else
                            oCollMemoryInfo(2).Visible = False
                            oCollMemoryInfo(2).SetData(0, 1, " 0 KB")
                        End If

                    End If


                End With

            Else
                ' setting of Records Info ===================================================
                With CType(oData, RecordsInfo)

                    ' Clearing starts at row 1 to keep the header row; the condition and event
                    ' grids also keep their column 0 labels.
                    If bGridClear Then
                        FlxRecordInfo.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 0, FlxRecordInfo.Rows.Count - 1, FlxRecordInfo.Cols.Count - 1)
                        FlxConditions.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, FlxConditions.Rows.Count - 1, FlxConditions.Cols.Count - 1)
                        flxEventsInRecord.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, 1, 1, flxEventsInRecord.Rows.Count - 1, flxEventsInRecord.Cols.Count - 1)
                        ' Resets column 0 to the Fixed style, removing any red ErrorStyle left by
                        ' SelectRecordsWithError.
                        For i = 1 To FlxRecordInfo.Rows.Count - 1
                            FlxRecordInfo.SetCellStyle(i, 0, FlxRecordInfo.Styles.Fixed)
                        Next i
                        ClearRecordsButtonsList()
                    End If

                    ' set marking of rows for each record
                    For i = 1 To oDataLoggerInfo.iMaxCountRecords
                        ' Label counts come from oDataLoggerInfo, not from the RecordsInfo
                        ' argument, so the number of labelled rows follows the device maximums.
                        FlxRecordInfo.SetData(i, 0, i)
                    Next i
                    ' set marking of rows for each parameter
                    For i = 1 To FlxParameterinfo.Rows.Count - 1
                        FlxParameterinfo.SetData(i, 0, i)
                    Next i
                    ' set marking of rows for each conditons
                    For i = 1 To oDataLoggerInfo.iMaxCountConditions

                        ' Condition labels sit one row lower than their number: C1 goes to row 2,
                        ' C2 to row 3.
                        FlxConditions.SetData(i + 1, 0, "C" & i)

                    Next
                    ' set marking of rows for each triggered event in record
                    For i = 0 To oDataLoggerInfo.oAllowedEventsInRec.Count - 1

                        ' Rows follow the order of oAllowedEventsInRec, numbered from 1; an id
                        ' above MaxIdEvents is marked with the custom event text.
                        flxEventsInRecord.SetData(i + 1, 0, i + 1)
                        If oDataLoggerInfo.oAllowedEventsInRec(i) > DatalogerSettings.MaxIdEvents Then
                            flxEventsInRecord.SetData(i + 1, 2, sCustomEvent)
                        End If
                    Next

                    ' An empty RecordsInfo leaves only the labels written above.
                    If .Length > 0 Then
                        ClearRecordsButtonsList()
                        For Each element As RecordInfo In oData

                            With element
                                ' The row index is the record id, not the record's position in the
                                ' collection, so id 3 always lands on row 3 whatever the
                                ' enumeration order.
                                Dim iRecRow As Integer = .idRecord

                                FlxRecordInfo.SetData(iRecRow, 1, DatalogerSettings.ConvertTimeToDHMS(.iTimeUnit, .iTimeSpan))

                                ' set  Type  of the Record  ===============================================================
                                If oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TypeOfRecord) = False Then
                                    FlxRecordInfo.SetData(iRecRow, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))
                                Else
                                    ' Bit values 0, 1 and 2 map to Base, SnapShot and Extended;
                                    ' any other value leaves the cell unchanged. Without a
                                    ' TypeOfRecord bit definition, the record is shown as Base.
                                    Select Case CInt(GetValueOfBits(element, eBitsConfiguration.TypeOfRecord))
                                        Case 0
                                            FlxRecordInfo.SetData(iRecRow, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Base))
                                        Case 1
                                            FlxRecordInfo.SetData(iRecRow, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.SnapShot))
                                        Case 2
                                            FlxRecordInfo.SetData(iRecRow, 2, [Enum].GetName(GetType(eTypeRecords), eTypeRecords.Extended))
                                    End Select
                                End If
                                ' set  Type of Memory of the Record  ===============================================================
                                Select Case CInt(GetValueOfBits(element, eBitsConfiguration.TypeMemory))
                                    ' The memory-type value selects the sMemoryType text; values
                                    ' outside 0 to 2 leave column 3 unchanged.
                                    Case 0
                                        FlxRecordInfo.SetData(iRecRow, 3, sMemoryType(0))
                                    Case 1
                                        FlxRecordInfo.SetData(iRecRow, 3, sMemoryType(1))
                                    Case 2
                                        FlxRecordInfo.SetData(iRecRow, 3, sMemoryType(2))
                                End Select
                                ' Bit 0 of iBitsConf drives the checkbox in column 5.
                                FlxRecordInfo.SetCellCheck(iRecRow, 5, IIf((.iBitsConf And 1) <> 0, C1.Win.C1FlexGrid.CheckEnum.Checked, C1.Win.C1FlexGrid.CheckEnum.Unchecked))
                                FlxRecordInfo.SetData(iRecRow, 6, .ParamsCount)
                                FlxRecordInfo.SetData(iRecRow, 7, .ConditionsCount)
                                ' Column 8 is the sum of standard and custom active events.
                                FlxRecordInfo.SetData(iRecRow, 8, .ActiveEventsInRecCount + .ActiveCustomEventsInRecCount)
                                ' Only the date part is tested, so an unset first-activation time
                                ' shows as an empty cell.
                                If (.TimeFirstActive.Date.ToOADate = 0) Then
                                    FlxRecordInfo.SetData(iRecRow, 10, "")
                                Else
                                    FlxRecordInfo.SetData(iRecRow, 10, .TimeFirstActive)
                                End If

                                ' Column 4 gets the duration calculated for this record, converted
                                ' to text.
                                Dim sTime As String = ConvertDurationToDHMS(element.CalcDurationbyRecord)
                                FlxRecordInfo.SetData(iRecRow, 4, sTime)

                                ' Passing True makes SetConditionsInList also call
                                ' ShowResultConditions for this record.
                                AddNewButtonToRecordsList(iRecRow)
                                SetConditionsInList(element, True)
                            End With
                        Next

                        ' Runs after all rows are written, and only when the current data logger
                        ' is flagged with an error.
                        If oMainInfoOfDatalogers.IsCurrentDatalogerWithError Then
                            SetStyleForRecordsWithError(False)
                        End If

                    End If
                End With
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Sel record with Error"
    ''' <summary>
    ''' Marks a record row by styling its column 0 cell. The named "ErrorStyle" is created when
    ''' missing and reused otherwise, with a red background. The Fixed style restores the normal
    ''' header look.
    ''' </summary>
    Private Sub SelectRecordsWithError(ByVal iRow As Integer, isConfigurationWithErrors As Boolean)

        If isConfigurationWithErrors Then
            Dim newStyle As C1.Win.C1FlexGrid.CellStyle
            If FlxRecordInfo.Styles.Item("ErrorStyle") Is Nothing Then
                newStyle = FlxRecordInfo.Styles.Add("ErrorStyle")
            Else
                newStyle = FlxRecordInfo.Styles.Item("ErrorStyle")
            End If
            newStyle.BackColor = Color.Red
            FlxRecordInfo.SetCellStyle(iRow, 0, newStyle)
        Else
            FlxRecordInfo.SetCellStyle(iRow, 0, FlxRecordInfo.Styles.Fixed)
        End If
    End Sub

#End Region


#Region "Set Conditions"

    ''' <summary>
    ''' Row 0 means every data row from 1 to the last; any other value styles only that row. A style
    ''' of Nothing returns the cells to the grid default.
    ''' </summary>
    Private Sub SetCellStyleForColumns(ByVal Cols() As eColNameConditions, ByVal iRow As Integer, ByVal newStyle As C1.Win.C1FlexGrid.CellStyle)

        For Each env As eColNameConditions In Cols
            If iRow = 0 Then

                For i = 1 To FlxConditions.Rows.Count - 1
                    FlxConditions.SetCellStyle(i, env, newStyle)
                Next i
            Else
                FlxConditions.SetCellStyle(iRow, env, newStyle)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets which condition cells of a row look editable, based on the source kind stored as user
    ''' data in the SourceValue column. Row 0 only resets the six condition columns on all rows to
    ''' default.
    ''' </summary>
    Private Sub InitGridConditions(ByVal iRow As Integer)

        Dim pfbIsReadOnly As Boolean = IIf(iRow = 0, True, False)

        If pfbIsReadOnly Then
            SetCellStyleForColumns({eColNameConditions.TypeCondition, eColNameConditions.Value, eColNameConditions.LeftLimit, eColNameConditions.LeftValue, eColNameConditions.RightLimit, eColNameConditions.RightValue}, 0, Nothing)
            Exit Sub
        End If

        Dim newStyle As C1.Win.C1FlexGrid.CellStyle
        ' A "ReadOnly" style is added on each call for a non-zero row; it copies the fixed-cell
        ' background and uses grey, centred text.
        newStyle = FlxConditions.Styles.Add("ReadOnly")
        newStyle.BackColor = FlxConditions.Styles.Fixed.BackColor
        newStyle.ForeColor = Color.Gray
        newStyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter


        ' Value source: the source cell is greyed when the chosen parameter has 2 or fewer values.
        ' The range limits and values are emptied, unchecked and greyed, while the type column
        ' keeps the default style.
        If FlxConditions.GetUserData(iRow, eColNameConditions.SourceValue) = eConditionsObject.Value Then
            If CountParameterValues(FlxConditions.GetData(iRow, eColNameConditions.Param)) <= 2 Then
                FlxConditions.SetCellStyle(iRow, eColNameConditions.SourceValue, newStyle)
            Else
                FlxConditions.SetCellStyle(iRow, eColNameConditions.SourceValue, Nothing)
            End If

            FlxConditions.SetData(iRow, eColNameConditions.LeftValue, "")
            FlxConditions.SetData(iRow, eColNameConditions.RightValue, "")
            FlxConditions.SetCellCheck(iRow, eColNameConditions.LeftLimit, False)
            FlxConditions.SetCellCheck(iRow, eColNameConditions.RightLimit, False)

            FlxConditions.SetCellStyle(iRow, eColNameConditions.TypeCondition, Nothing)
            SetCellStyleForColumns({eColNameConditions.LeftLimit, eColNameConditions.LeftValue,
                             eColNameConditions.RightLimit, eColNameConditions.RightValue}, iRow, newStyle)

        ElseIf FlxConditions.GetUserData(iRow, eColNameConditions.SourceValue) = eConditionsObject.Range Then
            ' Range source: the type text and both limit flags are emptied, and the type, limit
            ' and value columns end with the default style.
            FlxConditions.SetData(iRow, eColNameConditions.TypeCondition, "")
            FlxConditions.SetData(iRow, eColNameConditions.LeftLimit, Nothing)
            FlxConditions.SetData(iRow, eColNameConditions.RightLimit, Nothing)
            FlxConditions.SetCellStyle(iRow, eColNameConditions.TypeCondition, newStyle)
            SetCellStyleForColumns({eColNameConditions.TypeCondition, eColNameConditions.LeftLimit, eColNameConditions.LeftValue,
                                    eColNameConditions.RightLimit, eColNameConditions.RightValue}, iRow,
                                   Nothing)
        Else
            ' Any other source returns all six condition columns of the row to default.
            SetCellStyleForColumns({eColNameConditions.TypeCondition, eColNameConditions.Value, eColNameConditions.LeftLimit, eColNameConditions.LeftValue,
                                    eColNameConditions.RightLimit, eColNameConditions.RightValue}, iRow,
                                   Nothing)

        End If
    End Sub

    ''' <summary>
    ''' The duration box is shown only when the protocol version is above 0, the record has
    ''' conditions, and its type bits are 0 or 2 (Base or Extended, per the mapping in
    ''' SetInfoInList). Otherwise the record's iDurationRecByCondition is reset to 0, so hiding the
    ''' box also changes the record data.
    ''' </summary>
    Private Sub ShowDurationInConditions(ByVal element As RecordInfo)
        Dim bShow As Boolean = False
        If oDataLoggerInfo.iVersOfProtocol > 0 Then


            If element.ConditionsCount > 0 Then

                If (GetValueOfBits(element, eBitsConfiguration.TypeOfRecord) = 0) Or (GetValueOfBits(element, eBitsConfiguration.TypeOfRecord) = 2) Then
                    bShow = True
                End If
            End If
        End If
        If bShow Then
            lblDuration.Visible = True
            txtDuration.Visible = True
            txtDuration.Text = element.iDurationRecByCondition
            ' Brought to the front so overlapping controls do not cover the shown duration box.
            lblDuration.BringToFront()
            txtDuration.BringToFront()
        Else
            element.iDurationRecByCondition = 0
            txtDuration.Text = element.iDurationRecByCondition
            lblDuration.Visible = False
            txtDuration.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Writes one row per condition through SetConditionRow, indexing oConditions.Values up to
    ''' ConditionsCount. Errors are shown in a message box and not passed on, so SetInfoInList
    ''' carries on with the next record.
    ''' </summary>
    Private Sub SetConditionsInList(ByVal element As RecordInfo, Optional ByVal bShow As Boolean = False)
        Try

            For i = 0 To element.ConditionsCount - 1

                Dim oCondition As ConditionInfo = element.oConditions.Values(i)
                SetConditionRow(oCondition)

            Next

            If bShow Then
                ShowResultConditions(element)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


#End Region

#Region " Form Handlers "

    ''' <summary>
    ''' Closing starts out allowed. In edit mode with bClose set, the user decides whether
    ''' oDataRecordsNew is exported, and the form closes either way. In edit mode without bClose,
    ''' any answer other than Yes cancels the close. Outside edit mode the form simply closes.
    ''' </summary>
    Private Sub frmDataLogger_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            e.Cancel = False
            If chkEdit.Checked Then
                If bClose Then
                    If NORROLIXMsgBox(sLanguage(1722) & Environment.NewLine & sLanguage(1732), Microsoft.VisualBasic.MsgBoxStyle.YesNo Or MsgBoxStyle.Information,
                              sMessageTitle, -1) = DialogResult.Yes Then

                        ExportConfiguration(oDataRecordsNew)
                    Else
                        ' nur Dialog beenden und nichts speichern
                    End If
                    bDataloggerActiv = False
                Else
                    If NORROLIXMsgBox(sLanguage(1722) & Environment.NewLine & sLanguage(1721), Microsoft.VisualBasic.MsgBoxStyle.YesNo Or MsgBoxStyle.Information,
                                  sMessageTitle, -1) <> DialogResult.Yes Then

                        e.Cancel = True
                    Else
                        bDataloggerActiv = False
                    End If
                End If
            Else
                bDataloggerActiv = False
            End If

            ' On an actual close, the current data logger is switched to the id of the first item,
            ' and the window position is saved under "Datalogger".
            If Not bDataloggerActiv Then

                SetCurrentDataloger(oMainInfoOfDatalogers.GetIdOfItemDataloger(0))
                IniSavePos(Me, "Datalogger")

            End If
        Finally
            ' Placed in Finally so bCloseCanceling records the outcome even when a prompt or
            ' export throws; the exception itself still propagates.
            bCloseCanceling = e.Cancel
        End Try

    End Sub


    ''' <summary>
    ''' The shortcut block below needs Ctrl, bNORROLIXDevelopment and an enabled cmdGetSample all at
    ''' once.
    ''' </summary>
    Private Sub frmDataLogger_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown


        If e.Control And bNORROLIXDevelopment And cmdGetSample.Enabled Then
            Select Case e.KeyCode
                Case Keys.E ' Read of One Entry from Record
                    If bFormInit = False Then
                        Try
                            Dim lSampleData As Object
                            ' If a read is already running, the key is marked handled and no
                            ' second read starts.
                            If isReadDataRecordRunnig() Then
                                e.Handled = True
                                Exit Try
                            End If

                            SetPathAndNameForRecFile(eTypeRecords.Base)

                            ' The record is looked up by the key "id" plus the number in column 0
                            ' of the selected record row.
                            Dim oRecord As RecordInfo = oDataRecords("id" & CInt(FlxRecordInfo(FlxRecordInfo.Row, 0)))
                            lGlobalHandOver = RequestOnlyTrueDateDownload(oRecord)

                            ' The sample index is the snapshot grid's current row when that grid
                            ' has focus, else 0; the read runs through Task.Factory.StartNew.
                            If flxSnapShotsInfo.Focused Then
                                lSampleData = GetDataLoggerSampleData(CInt(FlxRecordInfo(FlxRecordInfo.Row, 0)), flxSnapShotsInfo.Row)
                                oTask = Task.Factory.StartNew(Sub() ReadDataLoggerSample(lSampleData))
                            Else
                                lSampleData = GetDataLoggerSampleData(CInt(FlxRecordInfo(FlxRecordInfo.Row, 0)), 0)
                                oTask = Task.Factory.StartNew(Sub() ReadDataLoggerSample(lSampleData))
                            End If

                            ' AuslesenDataFehler runs only on a fault and AuslesenDataFinished
                            ' only on success; a cancelled task triggers neither.
                            Dim oCont = oTask.ContinueWith(AddressOf AuslesenDataFehler, TaskContinuationOptions.OnlyOnFaulted)
                            oCont = oTask.ContinueWith(AddressOf AuslesenDataFinished, TaskContinuationOptions.OnlyOnRanToCompletion)
                        Catch ex As Exception
                            MessageBox.Show(ex.ToString)
                        End Try

                    Else
                        tmrGetEntryCount.Start()
                    End If
                    e.Handled = True
                ' Ctrl+W passes through unhandled; every other Ctrl key under these conditions is
                ' marked handled.
                Case Keys.W
                Case Else
                    e.Handled = True

            End Select
        End If

        ' Alt+F4 in edit mode goes through the close button's logic; if the logger is still active
        ' afterwards, the key is marked handled.
        If e.KeyCode = Keys.F4 And e.Alt Then
            If chkEdit.Checked Then
                cmdClose.PerformClick()
                If bDataloggerActiv Then
                    e.Handled = True
                End If
            End If
        End If
        ' Runs for every key, including keys already marked handled above.
        GlobalKeyHandler(e, Me)
    End Sub
#End Region
End Class
