' Translates the data-logger form's grids, tabs, frames and buttons into the current language and
' reads configuration and record data from the logger. SetLanguageText is the entry point for
' text: it fills fixed captions, then re-translates cell values from user-data tags or remembered
' example words, and finishes by calling the tab-caption and conditions sub-header helpers. For
' communication, a request is framed as a '[' marker, a little-endian length word, the payload and
' a two-byte checksum, and each reply starts with its own length word. GetDataLoggerSampleData
' repeats requests and joins reply bodies until a two-byte reply ends the transfer. SetInBuffer
' and ReadBuffer parse sInBuffer1 through a cursor that the caller owns and that they advance.
Option Explicit On
Imports System
Imports System.Text
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid
Imports HwParameters.frmInfo
Imports HwParameters
Imports C1.Win
Imports C1.Win.C1Chart
Imports C1.Win.C1Gauge

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Source for SetInBuffer and ReadBuffer, read at positions the caller tracks; it is not the
    ''' buffer that GetDataLoggerSampleData appends from.
    ''' </summary>
    Private sInBuffer1 As StringBuilder
    ''' <summary>
    ''' Word currently shown inside the example text of column 10 in FlxConditions, so the next
    ''' language switch can find it and replace it; it must not be Nothing when that column holds
    ''' text, because String.Contains throws on a null argument.
    ''' </summary>
    Private sFirstWordInExampleString As String

#Region "Defenitions"
    ''' <summary>
    ''' Supplies the protocol version and the event limits used in the events tab caption.
    ''' </summary>
    Private oDataLoggerInfo As DataLoggerInfo
    ''' <summary>
    ''' Records keyed as "id" plus the record number; SetTabsCaptions uses oDataRecordsNew instead
    ''' while edit mode is on.
    ''' </summary>
    Private oDataRecords As RecordsInfo

    ''' <summary>
    ''' Its DatalogerVersion decides which request form GetDataLoggerSampleData sends.
    ''' </summary>
    Private oMainInfoOfDatalogers As MainInfoOfDatalogers

#End Region

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        ' + binds tighter than & here, so the two translated words are joined first and the digit
        ' 5 is appended afterwards.
        Me.Text = sLanguage(1683) + " " + sLanguage(2001) & 5
        sMessageTitle = sLanguage(1683)

        SetNameGridOfDevice()

        With Me.FlxRecordInfo
            .Cols(0).Caption = sLanguage(719)
            .Cols(1).Caption = sLanguage(1679)
            .Cols(2).Caption = sLanguage(934)
            .Cols(3).Caption = sLanguage(1707)
            .Cols(4).Caption = sLanguage(1706)
            .Cols(5).Caption = sLanguage(1705)
            .Cols(6).Caption = sLanguage(1704)
            .Cols(7).Caption = sLanguage(1703)
            .Cols(8).Caption = sLanguage(1702)
            .Cols(9).Caption = sLanguage(1701)
            .Cols(10).Caption = sLanguage(1700)
        End With

        With Me.FlxParameterinfo
            .Cols(0).Caption = sLanguage(254)
            .Cols(1).Caption = sLanguage(548)
            .Cols(2).Caption = sLanguage(549)
        End With
        With Me.FlxConditions
            .Cols(0).Caption = "Id"
            .Cols(1).Caption = sLanguage(548)
            .Cols(2).Caption = sLanguage(549)
            .Cols(3).Caption = sLanguage(1695)
            .Cols(4).Caption = sLanguage(1952).Replace("xxx", Environment.NewLine)
            .Cols(5).Caption = sLanguage(1693).Replace("xxx", Environment.NewLine)
            .Cols(6).Caption = sLanguage(1692)
            .Cols(8).Caption = sLanguage(1691)
            .Cols(10).Caption = sLanguage(1690)

            ' Set when any row held the old example word, so the remembered word is updated only
            ' after the whole loop has run.
            Dim bFindExempleText As Boolean = False
            For i As Integer = 1 To .Rows.Count - 1
                Dim sDefault As String = .GetData(i, 10)
                If Not String.IsNullOrEmpty(sDefault) AndAlso sDefault.Contains(sFirstWordInExampleString) Then
                    ' The old word is swapped for the new one inside the sentence, so any text
                    ' around it stays as it was.
                    .SetData(i, 10, sDefault.Replace(sFirstWordInExampleString, sLanguage(550)))
                    bFindExempleText = True
                End If

                Dim value1Text As String = .GetData(i, 4)
                If Not String.IsNullOrEmpty(value1Text) Then
                    ' The cell's user data keeps the condition kind apart from its language, so
                    ' the displayed word can be rebuilt from the tag; cells with any other tag
                    ' keep their text.
                    If .GetUserData(i, 4) = eConditionsObject.Value Then
                        .SetData(i, 4, sLanguage(550))
                    ElseIf .GetUserData(i, 4) = eConditionsObject.Range Then
                        .SetData(i, 4, sLanguage(552))
                    End If
                End If
            Next

            If bFindExempleText Then
                ' After this, the next call looks for the word of the current language, not the
                ' one the grid was first filled with.
                sFirstWordInExampleString = sLanguage(550)
            End If
        End With

        With Me.flxResultConditions
            .SetData(0, 0, sLanguage(1713))
            .SetData(1, 0, sLanguage(1712))
        End With

        With Me.flxEventsInRecord
            .Cols(0).Caption = sLanguage(254) ''Parameter
            .Cols(1).Caption = sLanguage(1213) ''Name
            .Cols(2).Caption = sLanguage(1711) ''Active
            .Cols(3).Caption = sLanguage(1530) ''Current
            .Cols(4).Caption = sLanguage(1766) ''Value
        End With

        With Me.flxSnapShotsConfig
            .Cols(0).Caption = sLanguage(549)
            .Cols(1).Caption = sLanguage(550)

            .SetData(1, 0, sLanguage(1898))
            .SetData(2, 0, sLanguage(1899))
            .SetData(3, 0, sLanguage(1900))
            .SetData(4, 0, sLanguage(1901))
            .SetData(5, 0, sLanguage(1902) + " , % ")
            .SetData(6, 0, sLanguage(1903))
            .SetData(7, 0, sLanguage(1907))
            .SetData(8, 0, sLanguage(1704))
            .SetData(9, 0, sLanguage(1703))
        End With
        With flxSnapShotsInfo
            .Cols(0).Caption = sLanguage(719)
            .Cols(1).Caption = sLanguage(499)
        End With

        cmdExport.Text = sLanguage(1998)
        cmdEditExport.Text = sLanguage(1998)
        cmdClearEditConf.Text = sLanguage(1716)
        cmdClearConf.Text = sLanguage(1716)
        cmdRestart.Text = sLanguage(1717)
        cmdGetSample.Text = sLanguage(1718)

        If chkEdit.Checked Then
            chkEdit.Text = sLanguage(1992)
            fraConfInfo.Text = sLanguage(1727) & " (" & sLanguage(1992) & ")"
        Else
            fraConfInfo.Text = sLanguage(1727)
            chkEdit.Text = sLanguage(1708)
        End If

        fraInfo.Text = sLanguage(1728)
        tabRecord.Text = sLanguage(1723)

        cmdLoad.Text = sLanguage(1999)
        cmdClose.Text = sLanguage(168)
        cmdBrowse.Text = sLanguage(162)
        lblExportPath.Refresh()
        fraDirectory.Text = sLanguage(1684)
        chkWriteEvents.Text = sLanguage(1752)
        lblDuration.Text = sLanguage(182) & " (s)"
        cmdDownLoadAll.Text = sLanguage(1897)
        cmdDownloadLast.Text = sLanguage(1896)
        fraSnapshotsConf.Text = sLanguage(1905)
        fraSnapshotsInfo.Text = sLanguage(1906)

        lblFilenamePattern.Text = sLanguage(1981)
        lblPathToFile.Text = sLanguage(1982)
        cmdFileNameEdit.Text = sLanguage(1988)
        cmdComments.Text = sLanguage(1989)

        ' Every child control hosted in the grid gets the same caption.
        For Each ctrl As Control In flxSnapShotsInfo.Controls
            ctrl.Text = sLanguage(1895)
        Next

        SetIconsAndTextForMainTabs()

        ' Snapshot state texts are re-rendered only while that tab is selected;
        ' GetTextStateSnapshotsRecord returns a pair and only its second item, the text, is
        ' written back.
        If tabSnapShots.IsSelected = True Then
            With Me.flxSnapShotsInfo
                For i As Integer = 1 To .Rows.Count - 1
                    .SetData(i, 1, GetTextStateSnapshotsRecord(.GetUserData(i, 1), .GetData(i, 1)).Item2)
                Next
            End With
        End If

        With FlxRecordInfo
            For i As Integer = 1 To .Rows.Count - 1
                ' Cells marked with "=>" are rebuilt as "=> 10 " plus the translated word, so the
                ' number written is always 10.
                If .Item(i, 4) IsNot Nothing AndAlso .Item(i, 4).ToString.Contains("=>") Then
                    .Item(i, 4) = "=> " & 10 & " " & sLanguage(1751)
                End If
            Next
        End With

        ' The grid's current row is passed as the record number.
        SetTabsCaptions(Me.FlxRecordInfo.Row)
        SubTitleConditionsList()

    End Sub
    ''' <summary>
    ''' Each main tab is captioned with the translated word, an underscore and its index, for
    ''' example "word_2" for the third tab. A Tag containing "Priority" is tested first and wins
    ''' over "Error"; both tests are case-sensitive, and a tab with neither keeps its image. Every
    ''' tab needs a non-null Tag, because Contains is called on it.
    ''' </summary>
    Private Sub SetIconsAndTextForMainTabs()
        For c As Integer = 0 To Me.tabMain.TabPages.Count - 1
            Dim sTagText As String = Me.tabMain.TabPages(c).Tag
            If sTagText.Contains("Priority") Then
                Me.tabMain.TabPages(c).Text = sLanguage(1975) & "_" & c
                Me.tabMain.TabPages(c).Image = My.Resources.Priority.ToBitmap
            ElseIf sTagText.Contains("Error") Then
                Me.tabMain.TabPages(c).Text = sLanguage(1975) & "_" & c
                Me.tabMain.TabPages(c).Image = My.Resources.PriorityError.ToBitmap
            Else
                Me.tabMain.TabPages(c).Text = sLanguage(1975) & "_" & c
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills row 1 as a sub-header: columns 6 and 8 get one label and columns 7 and 9 get the value
    ''' label, so they form two label/value pairs.
    ''' </summary>
    Private Sub SubTitleConditionsList()

        With Me.FlxConditions
            .SetData(1, 6, sLanguage(1743))
            .SetData(1, 7, sLanguage(550)) ''Value
            .SetData(1, 8, sLanguage(1743))
            .SetData(1, 9, sLanguage(550)) ''Value
        End With
    End Sub
    Private Sub SetNameGridOfDevice()
        With flxDeviceInfo
            .SetData(0, 0, sLanguage(1689)) ''Device
            .SetData(2, 0, sLanguage(1688)) ''Device Serial
            .SetData(1, 0, sLanguage(1904)) ''Device  SW Nr
            .SetData(3, 0, sLanguage(1687)) ''Module NSW
            .SetData(4, 0, sLanguage(1686)) ''Module Serial
            If Not String.IsNullOrEmpty(flxDeviceInfo.GetData(4, "Value")) Then
                ' Each run of letters (any script) or hyphens is replaced by the translated word
                ' and digits stay in place; for example "ABC-123" becomes the word followed by
                ' "123", because "ABC-" is one run.
                Dim sModuleString = Regex.Replace(flxDeviceInfo.GetData(4, "Value"), "[\p{L}-]+", sLanguage(1698))
                flxDeviceInfo.SetData(4, "Value", sModuleString)
            End If
            .SetData(5, 0, sLanguage(1681)) ''Active
            .SetData(6, 0, sLanguage(2002)) '' register card ID check
        End With
    End Sub
    ''' <summary>
    ''' Resets the four tab captions and, when the record exists, appends its counts. The events
    ''' count is active events plus active custom events, and the maximum is added in brackets only
    ''' when iMaxCountEventsInRec is smaller than the number of allowed events. Any exception is
    ''' shown in a message box rather than passed on.
    ''' </summary>
    Private Sub SetTabsCaptions(ByVal iRecordId As Integer)
        Try
            ' IIf evaluates both arguments, so both record sets are read even though only one is
            ' used.
            Dim oRecords As RecordsInfo = IIf(chkEdit.Checked, oDataRecordsNew, oDataRecords)

            tabParameters.Text = sLanguage(3)
            tabConditions.Text = sLanguage(1710)
            tabEventsInRec.Text = sLanguage(1709)
            tabSnapShots.Text = sLanguage(1891)

            If oRecords.Item("id" & iRecordId) IsNot Nothing Then
                tabParameters.Text = tabParameters.Text & " - " & oRecords.Item("id" & iRecordId).ParamsCount
                tabConditions.Text = tabConditions.Text & " - " & oRecords.Item("id" & iRecordId).ConditionsCount
                tabEventsInRec.Text = tabEventsInRec.Text & " - " & (oRecords.Item("id" & iRecordId).ActiveEventsInRecCount + oRecords.Item("id" & iRecordId).ActiveCustomEventsInRecCount) & IIf(oDataLoggerInfo.iMaxCountEventsInRec >= oDataLoggerInfo.oAllowedEventsInRec.Count, "", " (Мах. " & oDataLoggerInfo.iMaxCountEventsInRec & " + " & oDataLoggerInfo.iCountCustomEvents & " )")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#Region "Communication "
    ''' <summary>
    ''' Sends one framed request carrying the sub-code and waits for the reply. It returns True only
    ''' if the reply's length word arrives and then that many bytes arrive, each within the global
    ''' timeout; the reply itself is not returned.
    ''' </summary>
    Public Function CommGetDataLoggerInfo(ByVal iSubCharCode As Integer) As Boolean
        Dim iAnzahl As Integer
        Dim sByteString As String = ""
        Dim sBytes As String = ""
        CommGetDataLoggerInfo = False

        ' Cleared before framing so that no checksum from an earlier exchange carries over.
        lChecksum = 0 ''Init

        sByteString = ChrW(iSubCharCode)
        ' The length word covers the payload as counted by LenB plus the two checksum bytes
        ' appended below.
        iAnzahl = LenB(sByteString) + 2

        sBytes = ChrW(GetLow(iAnzahl)) & ChrW(GetHigh(iAnzahl))

        sByteString = sBytes & sByteString

        ' The checksum covers the length word and the payload, but not the '[' marker added when
        ' sending.
        Dim iChecksum = GetChecksum(sByteString, 0)

        sByteString = sByteString & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))

        SendBytes("[" & sByteString)

        If WaitForBytes(2, Kommunikation.fGlobalTimeout) Then
            ' The first two reply bytes give the number of bytes that follow.
            iAnzahl = ReadWord()
            If WaitForBytes(iAnzahl, Kommunikation.fGlobalTimeout) Then
                CommGetDataLoggerInfo = True
            End If
        End If
    End Function
#End Region

#Region "Read DataRecords"
    ''' <summary>
    ''' Returns the joined reply bodies for one record, or an empty string on any timeout or
    ''' exception, which discards data already received. lGlobalHandOver picks the command: 0
    ''' filtered records, 1 unfiltered, 2 range data; any other value leaves the enum at its zero
    ''' value.
    ''' </summary>
    Public Function GetDataLoggerSampleData(ByVal iRecordId As Integer, Optional ByVal iSnapshotId As Integer = 0) As String
        Dim iAnzahl As Integer
        Dim iAnzTotal As Integer
        Dim eTypeOfCommand As eTypeCommand

        Dim sBuilder As New StringBuilder()
        Dim oStopwatch As New Stopwatch()
        Dim iSumCountPart As Integer = 0
        Try
            oStopwatch.Start()
            StatusLblInfo.Text = ""

            GetDataLoggerSampleData = String.Empty

            If lGlobalHandOver = 0 Then
                eTypeOfCommand = eTypeCommand.eGetRecordsData
            ElseIf lGlobalHandOver = 1 Then
                eTypeOfCommand = eTypeCommand.eGetRecordsDataWitoutFilter
            ElseIf lGlobalHandOver = 2 Then
                eTypeOfCommand = eTypeCommand.eGetRecordsRangeData
            End If

            Do
                ' From version 6 the range command has its own request. In versions 3 and up, only
                ' records whose TypeOfRecord bits equal 1 pass the snapshot id and all others send
                ' 0. Older loggers with a protocol version use the literal command 1 instead of
                ' the chosen command.
                If oMainInfoOfDatalogers.DatalogerVersion > 5 Then
                    If eTypeOfCommand = eTypeCommand.eGetRecordsRangeData Then
                        GetInfoByDataRange(eTypeOfCommand, iRecordId, 15, 15, 5, 0)
                    ElseIf GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        GetInfo(eTypeOfCommand, iRecordId, iSnapshotId)
                    ElseIf GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 0 Then
                        GetInfo(eTypeOfCommand, iRecordId, 0)
                    Else
                        GetInfo(eTypeOfCommand, iRecordId, 0)
                    End If
                ElseIf oMainInfoOfDatalogers.DatalogerVersion > 2 Then
                    If GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        GetInfo(eTypeOfCommand, iRecordId, iSnapshotId)
                    ElseIf GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 0 Then
                        GetInfo(eTypeOfCommand, iRecordId, 0)
                    Else
                        GetInfo(eTypeOfCommand, iRecordId, 0)
                    End If
                ElseIf oDataLoggerInfo.iVersOfProtocol > 0 Then
                    If GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        GetInfo(1, iRecordId, iSnapshotId)
                    ElseIf GetValueOfBits(oDataRecords.Item("id" & iRecordId), eBitsConfiguration.TypeOfRecord) = 0 Then
                        GetInfo(1, iRecordId, 0)
                    Else
                        GetInfo(1, iRecordId, 0)
                    End If
                Else
                    GetInfo(1, iRecordId, 0)
                End If

                ' Cleared before every reply so that each packet starts a new checksum.
                lChecksum = 0 ''Init


                ''global access to the data from GetInfo
                If WaitForBytes(2, fCmdStartTimeout * fGlobalTimeout) Then
                    iAnzahl = ReadWord()
                    iAnzTotal += iAnzahl
                    ' The running byte total is shown after each packet, and Update repaints the
                    ' strip because this loop keeps the UI thread busy.
                    StatusLblInfo.Text = iAnzTotal & " " & sLanguage(2104)
                    StatusStrip1.Update()
                    ' A length of 2 ends the loop: only the closing two bytes follow. A length of
                    ' 0 appends nothing, and the loop then sends the request again.
                    If iAnzahl = 2 Then
                        ''Falls nur Checlsum als bestätigung kommt
                        If WaitForBytes(2, Kommunikation.fGlobalTimeout) Then
                            Return sBuilder.ToString()
                        Else
                            Return String.Empty
                        End If
                    ElseIf iAnzahl = 0 Then
                        ''GetRecords ist leer
                    Else
                        ''ReadString

                        If WaitForBytes(iAnzahl, Kommunikation.fGlobalTimeout) Then
                            ''global save to sInBuffer
                            sBuilder.Append(sInBuffer)
                        Else
                            Return String.Empty
                        End If

                    End If
                Else
                    Return String.Empty
                End If

            Loop Until iAnzahl = 2
        Catch ex As Exception
            MsgBox(ex.Message)
            Return String.Empty
        Finally
            ' Finally runs after every Return as well, so the buffer is always cleared and the
            ' speed line replaces the running total.
            sInBuffer = ""

            oStopwatch.Stop()
            ' Speed is total bytes divided by 1024, times 1000 divided by elapsed milliseconds;
            ' for example 20480 bytes in 500 ms gives 20 × 2 = 40 kB/s. The total includes the
            ' length words of all replies.
            StatusLblInfo.Text = sLanguage(2105) & " " & oStopwatch.ElapsedMilliseconds & " ms " & Math.Round((iAnzTotal / 1024) * (1000 / oStopwatch.ElapsedMilliseconds), 2) & " kB/s"
        End Try
    End Function
    ''' <summary>
    ''' Copies iCount characters from the cursor position into a five-character array, so the result
    ''' always has five characters, with NUL padding after the copied ones. The cursor moves only
    ''' when bSave is True, which lets a caller peek ahead. Any copy failure, including iCount above
    ''' 5 or reading past the end, returns an empty string and leaves the cursor where it was.
    ''' </summary>
    Private Function SetInBuffer(ByRef iCurrPosition As Integer, ByVal iCount As Integer, Optional ByVal bSave As Boolean = True) As String
        Dim sReturnString() As Char = New Char() {ChrW(0), ChrW(0), ChrW(0), ChrW(0), ChrW(0)}
        Try
            sInBuffer1.CopyTo(iCurrPosition, sReturnString, 0, iCount)
            If bSave Then iCurrPosition += iCount
            Return New String(sReturnString)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Reads 1, 2 or 4 characters as a little-endian integer and advances the cursor by iCount. For
    ''' example, 2 characters 0x34, 0x12 give 0x12 × 256 + 0x34 = 4660. Other counts yield 0 but
    ''' still advance the cursor. If an index is out of range, the Catch leaves the function's
    ''' default result of 0 and the cursor does not move.
    ''' </summary>
    Private Function ReadBuffer(ByRef iCurrPosition As Integer, ByVal iCount As Integer) As Integer
        Try
            Dim iResult As Integer
            Select Case iCount
                Case 1
                    iResult = AscW(sInBuffer1.Chars(iCurrPosition))
                Case 2
                    iResult = AscW(sInBuffer1.Chars(iCurrPosition + 1)) * 256 + AscW(sInBuffer1.Chars(iCurrPosition))
                Case 4
                    ' A top byte of 128 or more is treated as the sign bit: 128 is subtracted and
                    ' the result is OR-ed with Int32.MinValue, so bytes 01 00 00 80 give
                    ' -2147483647.
                    If AscW(sInBuffer1.Chars(iCurrPosition + 3)) < 128 Then iResult = AscW(sInBuffer1.Chars(iCurrPosition + 1)) * 256 + AscW(sInBuffer1.Chars(iCurrPosition)) + AscW(sInBuffer1.Chars(iCurrPosition + 3)) * 16777216 + 65536 * AscW(sInBuffer1.Chars(iCurrPosition + 2)) Else iResult = (AscW(sInBuffer1.Chars(iCurrPosition + 1)) * 256 + AscW(sInBuffer1.Chars(iCurrPosition)) + (AscW(sInBuffer1.Chars(iCurrPosition + 3)) - 128) * 16777216 + 65536 * AscW(sInBuffer1.Chars(iCurrPosition + 2))) Or Int32.MinValue    '--> Int32.MinValue should return -2147483648
                Case Else
                    iResult = 0
            End Select

            iCurrPosition = iCurrPosition + iCount

            Return iResult
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
