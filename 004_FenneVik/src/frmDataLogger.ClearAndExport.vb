' Lays out the data logger's memory-usage grids and handles clearing, exporting and importing of
' the record configuration. The grids are held in oCollMemoryInfo under keys 0 (RAM), 1 (FLASH)
' and 2 (USB). RecalcRecordSize sizes one column per record in each grid, in proportion to the
' record's byte size. The clear routines empty a FlexGrid's content and the matching part of
' oDataRecordsNew. They then run the same refresh steps: update the records list, tab captions,
' counters and size bars. Export writes a RecordsInfo set as XML, as converted text, or as SQL
' statements. Import loads XML and then refreshes the edit set's UI.
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Math
Imports System.Threading
Imports System.Xml
Imports PLC
Imports System.Data.SQLite

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    Private Sub RecalcRecordSize()
        Dim iCountRamRecs, iCountFlashRecs, iCountUSB As Integer
        iCountRamRecs = 0
        iCountFlashRecs = 0
        iCountUSB = 0

        ' With the edit box checked, the editable copy is laid out and its record sizes are
        ' recomputed below; otherwise the stored set is shown with its existing sizes.
        Dim oCurrentDtRecords As IDataSetObject = If(chkEdit.Checked, oDataRecordsNew, oDataRecords)

        Dim oDataSizeMemoryInfo As ISizeMemoryInfo = oCurrentDtRecords.oDataInfo

        If oCurrentDtRecords.Length > 0 Then
            ' Each record is counted by the memory type packed into its iBitsConf bits; a record
            ' whose type is none of the three is counted nowhere and gets no column.
            iCountFlashRecs = (From num In oCurrentDtRecords.ToArray Where GetValueOfBits(num.iBitsConf, eBitsConfiguration.TypeMemory) = eTypeMemory.FLASH Select num).Count
            iCountRamRecs = (From num In oCurrentDtRecords.ToArray Where GetValueOfBits(num.iBitsConf, eBitsConfiguration.TypeMemory) = eTypeMemory.RAM Select num).Count
            iCountUSB = (From num In oCurrentDtRecords.ToArray Where GetValueOfBits(num.iBitsConf, eBitsConfiguration.TypeMemory) = eTypeMemory.USB Select num).Count
        End If
        Dim iIndRamColl, iIndFlashColl, iIndUSBColl As Integer
        iIndRamColl = 1
        iIndFlashColl = 1
        iIndUSBColl = 1
        Dim iSizeRecRam, iSizeRecFlash, iSizeRecUSB As Integer
        iSizeRecRam = 0
        iSizeRecFlash = 0
        iSizeRecUSB = 0
        If oCollMemoryInfo.ContainsKey(1) Then
            ' Columns 0 and 1 are fixed, so records start at column 2. With no records a single
            ' column labelled "empty" is stretched from column 1's right edge to the grid's right
            ' edge.
            If iCountFlashRecs < 1 Then
                oCollMemoryInfo(1).Cols.Count = 2 + 1
                oCollMemoryInfo(1).SetData(0, 2, "empty")
                oCollMemoryInfo(1).Cols(2).Width = oCollMemoryInfo(1).ClientSize.Width - oCollMemoryInfo(1).Cols(1).Right
            Else
                oCollMemoryInfo(1).Cols.Count = 2 + iCountFlashRecs
            End If
        End If
        If oCollMemoryInfo.ContainsKey(0) Then
            If iCountRamRecs < 1 Then
                oCollMemoryInfo(0).Cols.Count = 2 + 1
                oCollMemoryInfo(0).SetData(0, 2, "empty")
                oCollMemoryInfo(0).Cols(2).Width = oCollMemoryInfo(0).ClientSize.Width - oCollMemoryInfo(0).Cols(1).Right
            Else
                oCollMemoryInfo(0).Cols.Count = 2 + iCountRamRecs
            End If
        End If
        If oCollMemoryInfo.ContainsKey(2) Then
            If iCountUSB < 1 Then
                oCollMemoryInfo(2).Cols.Count = 2 + 1
                oCollMemoryInfo(2).SetData(0, 2, "empty")
                oCollMemoryInfo(2).Cols(2).Width = oCollMemoryInfo(2).ClientSize.Width - oCollMemoryInfo(2).Cols(1).Right
            Else
                oCollMemoryInfo(2).Cols.Count = 2 + iCountUSB
            End If
        End If
        For Each VGrid As System.Collections.Generic.KeyValuePair(Of Integer, C1FlexGrid) In oCollMemoryInfo
            Dim iKeyColl As Integer = VGrid.Key
            Dim oGridColl As C1FlexGrid = VGrid.Value
            ' Only record columns (index above 1) get white centred text and the grid's colour;
            ' the two fixed columns receive only the border style.
            For Each oCol As C1.Win.C1FlexGrid.Column In oGridColl.Cols
                oCol.StyleNew.Border.Direction = BorderDirEnum.Both
                oCol.StyleNew.Border.Width = 1
                If oCol.Index > 1 Then
                    oCol.StyleNew.ForeColor = System.Drawing.Color.White
                    oCol.StyleNew.TextAlign = TextAlignEnum.CenterCenter
                    Select Case iKeyColl
                        Case 0
                            oCol.StyleNew.BackColor = Drawing.Color.DarkGreen
                        Case 1
                            oCol.StyleNew.BackColor = Drawing.Color.Orange
                        Case 2
                            oCol.StyleNew.BackColor = Drawing.Color.Khaki
                    End Select
                End If
            Next
        Next
        If oCurrentDtRecords.Length > 0 Then
            For Each record In oCurrentDtRecords.ToArray
                Dim iTypeMemory As Integer = GetValueOfBits(record.iBitsConf, eBitsConfiguration.TypeMemory)
                Select Case iTypeMemory
                    Case eTypeMemory.RAM
                        ' In edit mode each memory's capacity is split evenly among its records,
                        ' truncated, e.g. iSizeOfRam 1000 over 3 RAM records gives 333 each.
                        If chkEdit.Checked Then
                            record.iRecordSize = CInt(Fix(oDataSizeMemoryInfo.iSizeOfRam / iCountRamRecs))
                        End If
                        iSizeRecRam += record.iRecordSize
                    Case eTypeMemory.FLASH
                        If chkEdit.Checked Then
                            ' The FLASH share is rounded down to whole segments: 10000 / 3 =
                            ' 3333.33, and 3333 \ 512 = 6, so each record gets 6 * 512 = 3072.
                            Dim iCntRecInSegm As Integer = (oDataSizeMemoryInfo.iSizeOfFlash / iCountFlashRecs) \ oDataSizeMemoryInfo.iSizeSegmOfFlash
                            record.iRecordSize = iCntRecInSegm * oDataSizeMemoryInfo.iSizeSegmOfFlash
                        End If
                        iSizeRecFlash += record.iRecordSize

                    Case eTypeMemory.USB
                        If chkEdit.Checked Then
                            record.iRecordSize = CInt(Fix(oDataSizeMemoryInfo.iSizeofUSB / iCountUSB))
                        End If
                        iSizeRecUSB += record.iRecordSize
                End Select
            Next

            ' The second pass needs the totals from the first, since each column's width is its
            ' record's share of the summed sizes for that memory.
            For Each record In oCurrentDtRecords.ToArray
                Dim iTypeMemory As Integer = GetValueOfBits(record.iBitsConf, eBitsConfiguration.TypeMemory)
                Select Case iTypeMemory
                    Case eTypeMemory.RAM
                        If oCollMemoryInfo.ContainsKey(0) Then
                            iIndRamColl += 1
                            ' Every column except the last gets a proportional width. The last one
                            ' takes whatever space is left so rounding never leaves a gap.
                            ' Example: 3 RAM records of 333 with 600 px free: columns 2 and 3 get
                            ' 200 each and column 4 fills the remainder.
                            If iIndRamColl < oCollMemoryInfo(0).Cols.Count - 1 Then
                                oCollMemoryInfo(0).Cols(iIndRamColl).Width = (record.iRecordSize / iSizeRecRam) * (oCollMemoryInfo(0).ClientSize.Width - oCollMemoryInfo(0).Cols(1).Right)
                            Else
                                oCollMemoryInfo(0).Cols(iIndRamColl).Width = oCollMemoryInfo(0).ClientSize.Width - oCollMemoryInfo(0).Cols(iIndRamColl - 1).Right
                            End If
                            ' The record id is stored as both the header text and the cell user
                            ' data of row 0, so a column can be traced back to its record.
                            oCollMemoryInfo(0).SetData(0, iIndRamColl, record.idRecord)
                            oCollMemoryInfo(0).SetUserData(0, iIndRamColl, record.idRecord)
                        End If
                    Case eTypeMemory.FLASH
                        If oCollMemoryInfo.ContainsKey(1) Then
                            iIndFlashColl += 1
                            If iIndFlashColl < oCollMemoryInfo(1).Cols.Count - 1 Then
                                oCollMemoryInfo(1).Cols(iIndFlashColl).Width = (record.iRecordSize / iSizeRecFlash) * (oCollMemoryInfo(1).ClientSize.Width - oCollMemoryInfo(1).Cols(1).Right)
                            Else
                                oCollMemoryInfo(1).Cols(iIndFlashColl).Width = oCollMemoryInfo(1).ClientSize.Width - oCollMemoryInfo(1).Cols(iIndFlashColl - 1).Right
                            End If
                            oCollMemoryInfo(1).SetData(0, iIndFlashColl, record.idRecord)
                            oCollMemoryInfo(1).SetUserData(0, iIndFlashColl, record.idRecord)
                        End If
                    Case eTypeMemory.USB
                        If oCollMemoryInfo.ContainsKey(2) Then
                            iIndUSBColl += 1
                            If iIndUSBColl < oCollMemoryInfo(2).Cols.Count - 1 Then
                                oCollMemoryInfo(2).Cols(iIndUSBColl).Width = (record.iRecordSize / iSizeRecUSB) * (oCollMemoryInfo(2).ClientSize.Width - oCollMemoryInfo(2).Cols(1).Right)
                            Else
                                oCollMemoryInfo(2).Cols(iIndUSBColl).Width = oCollMemoryInfo(2).ClientSize.Width - oCollMemoryInfo(2).Cols(iIndUSBColl - 1).Right
                            End If
                            oCollMemoryInfo(2).SetData(0, iIndUSBColl, record.idRecord)
                            oCollMemoryInfo(2).SetUserData(0, iIndUSBColl, record.idRecord)
                        End If
                End Select
            Next
        End If
    End Sub

    Private Sub cmdClearEditConf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearEditConf.Click
        ClearConfigurationInEditMode()
        ' The button is disabled after clearing; nothing here enables it again.
        cmdClearEditConf.Enabled = False

    End Sub
    Private Sub ClearConfigurationInEditMode()
        ' Each record's button is removed from the records list before its "id"-keyed entry is
        ' dropped from the edit set.
        If oDataRecordsNew.Length > 0 Then
            For Each itm As RecordInfo In oDataRecordsNew
                ClearButtonFromRecordsList(itm.idRecord)
                oDataRecordsNew.Clear("id" & itm.idRecord)
            Next
            ' Only content from row 1 and column 1 onward is cleared, so the header row and first
            ' column survive.
            FlxRecordInfo.Clear(clearFlags:=ClearFlags.Content, rowstart:=1, colstart:=1, rowend:=FlxRecordInfo.Rows.Count - 1, colend:=FlxRecordInfo.Cols.Count - 1)
            CheckCellParamAndConditionCount()
            ' Counters, size bars and the row/column change event are refreshed after the edit set
            ' is emptied, so the UI matches the now-empty configuration.
            RecalcRecordSize()
            RaiseEventBeforeRowColChange()
            If oDataRecordsNew.Length = 0 Then
                chkWriteEvents.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Empties the parameter grid below its headers and the parameter list of the edit record keyed
    ''' "id" &amp; iRecordId, then refreshes that record's list entry and tab captions.
    ''' </summary>
    Private Sub ClearParamList(ByVal iRecordId As Integer)
        FlxParameterinfo.Clear(clearFlags:=ClearFlags.Content, rowstart:=1, colstart:=1, rowend:=FlxParameterinfo.Rows.Count - 1, colend:=FlxParameterinfo.Cols.Count - 1)
        oDataRecordsNew("id" & iRecordId).ClearParamList()
        UpdateInfoInRecordsList(iRecordId)
        SetTabsCaptions(iRecordId)
    End Sub
    Private Sub ClearConditionsList(ByVal iRecordId As Integer)
        ' After clearing the whole condition grid and list, the shared refresh runs with no record
        ' data and row 0.
        FlxConditions.Clear(clearFlags:=ClearFlags.Content, rowstart:=1, colstart:=1, rowend:=FlxConditions.Rows.Count - 1, colend:=FlxConditions.Cols.Count - 1)
        oDataRecordsNew("id" & iRecordId).ClearConditionList()
        AfterRemoveCondtionsFromList(Nothing, iRecordId, 0)
    End Sub
    Private Sub RemoveConditionFromList(ByVal oData As RecordInfo, ByVal iRecordId As Integer, ByVal iRowWithCondition As Integer)
        ' The condition to delete is found by the grid row it was shown on; the first match's key
        ' is used.
        Dim iKeyCondToRemove As Integer = (From num In oDataRecordsNew("id" & iRecordId).oConditions Where num.Value.iRowOnFlxGrid = iRowWithCondition)(0).Key
        oData.RemoveCondition(iKeyCondToRemove)
        FlxConditions.Clear(clearFlags:=ClearFlags.Content, rowstart:=iRowWithCondition, colstart:=1, rowend:=iRowWithCondition, colend:=FlxConditions.Cols.Count - 1)
        ' Only the removed row is cleared, and its user data in column 4 is set to -1.
        FlxConditions.SetUserData(iRowWithCondition, 4, -1)
        AfterRemoveCondtionsFromList(oData, iRecordId, iRowWithCondition)
    End Sub
    ''' <summary>
    ''' Shared refresh after removing one or all conditions: result text, condition grid from the
    ''' given row, list entry and tab captions.
    ''' </summary>
    Private Sub AfterRemoveCondtionsFromList(ByVal oData As RecordInfo, ByVal iRecordId As Integer, ByVal iRowWithCondition As Integer)
        ShowResultConditions(oData)
        InitGridConditions(iRowWithCondition)
        UpdateInfoInRecordsList(iRecordId)
        SetTabsCaptions(iRecordId)
    End Sub
    Private Sub ClearEventsList(ByVal iRecordId As Integer)
        With flxEventsInRecord
            .Clear(clearFlags:=ClearFlags.Content, rowstart:=1, colstart:=1, rowend:=.Rows.Count - 1, colend:=.Cols.Count - 1)
            ' Rows are renumbered from 1, one per allowed event. An event id above
            ' DatalogerSettings.MaxIdEvents gets the custom-event label in column 2.
            For i As Integer = 0 To oDataLoggerInfo.oAllowedEventsInRec.Count - 1
                .SetData(i + 1, 0, i + 1)
                If oDataLoggerInfo.oAllowedEventsInRec(i) > DatalogerSettings.MaxIdEvents Then
                    .SetData(i + 1, 2, sCustomEvent)
                End If
            Next
        End With
        ' The record's events are cleared only after the grid is rebuilt; SetEventsOfRecInList
        ' then fills it from the emptied record.
        oDataRecordsNew("id" & iRecordId).ClearEvents()
        SetEventsOfRecInList(oDataRecordsNew("id" & iRecordId))
        UpdateInfoInRecordsList(iRecordId)
        SetTabsCaptions(iRecordId)
    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click
        ' Export always takes oDataRecords, the stored set, not the edit copy in oDataRecordsNew.
        ExportConfiguration(oDataRecords)
    End Sub
    Private Sub ExportConfiguration(ByVal odata As RecordsInfo)
        Dim iPreviousState, iCurrentState As Integer
        iPreviousState = 1
        iCurrentState = 0
        Dim PathToExport As String = String.Empty
        Dim processResult As eResultProcess = eResultProcess.Correct
        Try
            ' The chosen format decides which sFileDlg entry supplies the folder and file name.
            ' Any other result of GetExportFileName returns without a message.
            Select Case GetExportFileName()
                Case eExportFileFormat.xml
                    PathToExport = sFileDlg(29).sPath & "\" & sFileDlg(29).sFileName
                    processResult = ExportConfigurationToFile(odata, PathToExport, eExportFileFormat.xml)
                Case eExportFileFormat.cfgc
                    PathToExport = sFileDlg(20).sPath & "\" & sFileDlg(20).sFileName
                    processResult = ExportConfigurationToFile(odata, PathToExport, eExportFileFormat.cfgc)

                Case eExportFileFormat.dcfg
                    PathToExport = sFileDlg(24).sPath & "\" & sFileDlg(24).sFileName
                    processResult = ExportConfigurationToFile(odata, PathToExport, eExportFileFormat.dcfg)
                Case Else
                    Exit Sub
            End Select

            ' A returned error and a thrown exception both show the same error text; success shows
            ' a separate confirmation.
            If processResult = eResultProcess.WithError Then
                NORROLIXMsgBox(sLanguage(1738), 16, sMessageTitle, -1)
                Exit Sub
            End If
            NORROLIXMsgBox(sLanguage(1876), 64, sMessageTitle, -1)
        Catch ex As Exception
            NORROLIXMsgBox(sLanguage(1738), 16, sMessageTitle, -1)
        End Try
    End Sub

    Private Function ExportConfigurationToFile(ByVal odata As RecordsInfo, ByVal PathToExport As String, ByVal ExportFormatFile As eExportFileFormat) As eResultProcess
        Try
            Dim oStrWriter As StringWriter
            Select Case ExportFormatFile
                Case eExportFileFormat.xml
                    ' XML is written directly to the target path; passing Nothing as encoding
                    ' makes XmlTextWriter use UTF-8.
                    BasicExportConfiguration(odata, PathToExport, New XmlTextWriter(PathToExport, Nothing))
                Case eExportFileFormat.cfgc
                    ' For cfgc the XML is built in memory first, and the resulting string is
                    ' handed to Params.ConvertTextAndSaveToFile to write the file.
                    oStrWriter = New StringWriter
                    BasicExportConfiguration(odata, PathToExport, New XmlTextWriter(oStrWriter))
                    Params.ConvertTextAndSaveToFile(PathToExport, oStrWriter.ToString, True, False)
                Case eExportFileFormat.dcfg
                    Dim listSql As New List(Of String)
                    ' For dcfg, SendConfiguration is called with False and fills listSql with
                    ' statements, which WriteToConfFile then writes. A failure in either step
                    ' returns WithError.
                    If SendConfiguration(False, listSql, odata) = eResultProcess.Correct Then
                        If Not WriteToConfFile(listSql) Then Return eResultProcess.WithError
                    Else
                        Return eResultProcess.WithError
                    End If
            End Select

            Return eResultProcess.Correct
        Catch ex As Exception
            Return eResultProcess.WithError
        End Try
    End Function
    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLoad.Click
        ' A successful import fills oDataRecordsNew, so the records list, parameter counts, size
        ' bars and row/column event are refreshed for the edit set. On failure ImportConfiguration
        ' has already shown its error.
        If ImportConfiguration() = eResultProcess.Correct Then
            SetRecordsInfoInList(oDataRecordsNew, True)
            Record_ParamsCountChanged(Nothing, Nothing)
            RecalcRecordSize()
            RaiseEventBeforeRowColChange()
            NORROLIXMsgBox(sLanguage(2010), 64, sMessageTitle, -1)
        Else
        End If
    End Sub
    Private Function isReadDataRecordRunnig() As Boolean
        Dim result As Boolean = False
        ' True only while oTask exists and reports Running; a task still waiting to start or
        ' already finished counts as not running.
        If oTask IsNot Nothing Then
            If oTask.Status = TaskStatus.Running Then
                result = True
            End If
        End If
        Return result
    End Function
    Private Function ImportConfiguration() As eResultProcess
        Dim sPathToUploadConfig As String = String.Empty
        Dim processResult As eResultProcess = eResultProcess.Correct
        Try
            ' Only xml and cfgc files are loaded, each from its own sFileDlg entry; unknown
            ' returns WithError without a message.
            Select Case GetImportFileName()
                Case eImportFileFormat.xml
                    sPathToUploadConfig = sFileDlg(29).sPath & "\" & sFileDlg(29).sFileName
                    processResult = ImportConfFromFile(sPathToUploadConfig, eImportFileFormat.xml)
                Case eImportFileFormat.cfgc
                    sPathToUploadConfig = sFileDlg(20).sPath & "\" & sFileDlg(20).sFileName
                    processResult = ImportConfFromFile(sPathToUploadConfig, eImportFileFormat.cfgc)
                Case eImportFileFormat.unknown
                    Return eResultProcess.WithError
            End Select
            ' A returned failure and a thrown exception both show the same import error before
            ' returning WithError.
            If processResult = eResultProcess.WithError Then
                NORROLIXMsgBox(sLanguage(1736), 16, sMessageTitle, -1)
                Return eResultProcess.WithError
            End If

            Return eResultProcess.Correct
        Catch ex As Exception
            NORROLIXMsgBox(sLanguage(1736), 16, sMessageTitle, -1)
            Return eResultProcess.WithError
        End Try
    End Function
    Private Function ImportConfFromFile(ByVal FileName As String, ByVal ImportFileFormat As eImportFileFormat) As eResultProcess
        Dim xmlDoc As XmlDocument = New XmlDocument
        ' With no resolver, the parser does not fetch external resources such as DTDs or entities
        ' referenced by the loaded file.
        xmlDoc.XmlResolver = Nothing
        Try
            Select Case ImportFileFormat
                Case eImportFileFormat.xml
                    xmlDoc.Load(FileName)
                    Return BasicImportConfiguration(xmlDoc)
                Case eImportFileFormat.cfgc
                    Dim msg As String = String.Empty
                    ' For cfgc, Params.LoadParamsToString fills msg with the file's text, which is
                    ' then parsed as XML. Both formats end in the same BasicImportConfiguration.
                    Params.LoadParamsToString(FileName, msg, Nothing)
                    xmlDoc.Load(New StringReader(msg))
                    Return BasicImportConfiguration(xmlDoc)
                Case Else
                    Return eResultProcess.WithError
            End Select
        Catch ex As Exception
            Return eResultProcess.WithError
        End Try
    End Function

End Class
