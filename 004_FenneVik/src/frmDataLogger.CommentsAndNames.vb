' Backs the data-logger form's record grid, device comments and export file naming. Device
' requests go out through GetInfo, GetInfoByComment or SendData, and each reply is read the same
' way: wait for a 2-byte length word, wait for that many bytes, then read fields in order with
' ReadWord, ReadByte and ReadLong. Comments are read and assigned per logger and per record, and
' the comments dialog calls back into this form through delegates. File names are built from
' CollMethodsForFileName, which CreateCollMethodsForFileName must fill before GetFileName,
' cmdFileNameEdit_Click or GetMethodForName read it. Configuration blocks are written to and read
' from a length-header text file.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Input
Imports System.Text
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Linq
Imports C1.Win.C1Command
Imports System.Reflection

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName


    ''' <summary>
    ''' Outer key is a 1-based position, read as CollCommentChanges(Index + 1). Each inner
    ''' dictionary maps comment text to an integer value that is compared when merging the log.
    ''' </summary>
    Dim CollCommentChanges As Dictionary(Of Integer, Dictionary(Of String, Integer))   'Содержит информацию о смене коментария
    ''' <summary>
    ''' File-name part name mapped to a delegate giving its text. Nothing means the key is used
    ''' literally, or resolved as a system part when it names an eSystemParts member.
    ''' </summary>
    Dim CollMethodsForFileName As Dictionary(Of String, AS_module.GetText)


    ''' <summary>
    ''' Runs only for selected data rows whose column 1 is set. In the ConditionsCount and
    ''' ParamsCount columns, a red back colour switches the cell to the RowWithError style, so an
    ''' error mark is not replaced by the normal selected look.
    ''' </summary>
    Private Sub FlxRecordInfo_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles FlxRecordInfo.OwnerDrawCell
        Try
            If e.Row < FlxRecordInfo.Rows.Fixed OrElse e.Col < FlxRecordInfo.Cols.Fixed Then
                Exit Sub
            End If
            If FlxRecordInfo(e.Row, 1) Is Nothing Then
                Exit Sub
            End If
            If Not FlxRecordInfo.Selection.ContainsRow(e.Row) Then Exit Sub
            Dim c1Col As C1.Win.C1FlexGrid.CellStyle
            If {eColNameRecords.ConditionsCount, eColNameRecords.ParamsCount}.Contains(e.Col) Then
                If FlxRecordInfo.Selection.ContainsRow(e.Row) Then
                    c1Col = FlxRecordInfo.GetCellStyle(e.Row, e.Col)
                    If c1Col Is Nothing Then
                        Exit Sub
                    End If
                    If c1Col.BackColor = Color.Red Then
                        e.Style = FlxRecordInfo.Styles(System.Enum.GetName(GetType(UserStyles), UserStyles.RowWithError))
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Truncates X to a Long and shifts it left 16 bits before conversion, so X = 1 becomes 65536.
    ''' A conversion error returns the OLE zero date.
    ''' </summary>
    Public Function ConvertToDateWithOutTime(ByVal X As Double) As Date
        Try
            Return (MainModule.ConvertToDate(CLng((X)) << 16))
        Catch ex As Exception
            Return DateTime.FromOADate(0)
        End Try
    End Function

    ''' <summary>
    ''' The reply's length word is used both as the byte count to wait for and as a status. A length
    ''' of 2 shows the not-initialised message and returns False, as does any timeout.
    ''' </summary>
    Function isDataLoggerInit() As Boolean
        GetInfo(0, 0, 0)
        If WaitForBytes(2, fGlobalTimeout) Then
            Dim iReturn As Integer = ReadWord()
            If Not WaitForBytes(iReturn, fGlobalTimeout) Then
                Return False
            End If
            If iReturn = 2 Then
                NORROLIXMsgBox(sLanguage(1800) + vbCrLf + sLanguage(1919), 0 & &H30, sLanguage(1683), -1)
                Return False
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Return codes: 0 loaded, 1 exception, 2 empty path or wrong extension, 3 no such file in sExportPath, 4
    ''' device rejected a block.
    ''' </summary>
    Public Function LoadToConfFromFile(ByVal sPathToConfFile As String) As Integer

        ' Only the file name of sPathToConfFile is used; the file is looked up in sExportPath with
        ' the dcfg extension.
        Try
            Dim sExtensionFile As String = "." & [Enum].GetName(GetType(FenneVik.frmDataLogger.eExportFileFormat), FenneVik.frmDataLogger.eExportFileFormat.dcfg)

            If Not String.IsNullOrEmpty(sPathToConfFile) And Path.GetExtension(sPathToConfFile) = sExtensionFile Then

                Dim sFullPathToFile As String = sExportPath & Path.GetFileNameWithoutExtension(sPathToConfFile)
                If CheckTask(Function() File.Exists(sFullPathToFile & sExtensionFile)) Then
                    Dim sText As String = File.ReadAllText(sFullPathToFile & sExtensionFile)
                    Dim reader As New StringReader(sText)
                    ' The first line is a header in which each character's code is the length of
                    ' one block. The body starts after the header and its CRLF. For a header with
                    ' codes 3 and 2 followed by "abcde", the blocks "abc" (from index 4) and "de"
                    ' (from index 7) are sent in that order.
                    Dim sLine As String = reader.ReadLine()
                    Dim cArrLength() As Char = sLine.ToCharArray
                    Dim iStartPositionInData As Integer = sLine.Length + 2
                    For index = 0 To cArrLength.Length - 1
                        ' The first block the device rejects stops the loop with 4, and later
                        ' blocks are not sent.
                        If SendDataToRegler(sText.Substring(iStartPositionInData, AscW(cArrLength(index))), True) <> 0 Then
                            Return 4
                        End If
                        iStartPositionInData += AscW(cArrLength(index))
                    Next


                Else
                    Return 3
                End If
            Else
                Return 2
            End If
            Return 0
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Writes a header line built from the item lengths, then all items joined with no separator.
    ''' {"abc","de"} gives a header of the characters with codes 3 and 2 and the body "abcde". Any
    ''' exception returns False.
    ''' </summary>
    Public Function WriteToConfFile(ByVal sListData As List(Of String)) As Boolean
        Try
            ' The target path comes from the DcfgDatei file-dialog entry. An item longer than ChrW
            ' can encode raises an exception, which returns False.
            Dim sPath As String = Definitionen.sFileDlg(eFileDlg.DcfgDatei).sPath & Definitionen.sFileDlg(eFileDlg.DcfgDatei).sFileName
            Dim stDateSet As New System.Text.StringBuilder()
            sListData.ForEach(Sub(item)
                                  stDateSet.Append(ChrW(item.Length))
                              End Sub)
            File.WriteAllText(sPath, stDateSet.ToString + vbCrLf + String.Join("", sListData.ToArray))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub txtCurrentComment_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrentComment.KeyPress

        ' Only characters below 0x80 can be typed, so the comment stays in single-byte ASCII.
        If Not AscW(e.KeyChar) < &H80 Then
            e.Handled = True
        End If

    End Sub


    Private Sub cmdMakeIdCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMakeIdCurrent.Click

        If txtCurrentComment.Text.Length > 0 Then
            ' Payload is the logger id as one char, the comment number from the combo box as one
            ' char, then the text. CInt fails if the combo text is not numeric. The status label
            ' shows the raw return code.
            Dim iReturn As Integer = SendData(eCmdToDataloger.WriteCommentText, ChrW(oMainInfoOfDatalogers.GetCurrentIdDataloger()) & ChrW(CInt(cmbCollOfComments.SelectedItem.ToString)) & txtCurrentComment.Text, False)
            StatusLblInfo.Text = iReturn.ToString
        End If

    End Sub

    Private Sub cmdGetComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetComment.Click

        ' The combo text is passed to an Integer parameter and converted implicitly.
        Dim commentSetting As ICommentSettings = GetCommentPropertysByID(oMainInfoOfDatalogers.GetCurrentIdDataloger(), cmbCollOfComments.SelectedItem.ToString)
        txtCurrentComment.Text = commentSetting.sCommentText
        StatusLblInfo.Text = IIf(commentSetting.sCommentDate = String.Empty, "Date of Comment is not available", "Date of Comment : " & commentSetting.sCommentDate)
    End Sub

    ''' <summary>
    ''' The OLE zero date stands for "no date" and becomes an empty string.
    ''' </summary>
    Public Function ConvertToDateString(ByVal Data As Double) As String
        If ConvertToDate(Data) = DateTime.FromOADate(0) Then
            Return String.Empty
        Else
            Return ConvertToDate(Data).ToString()
        End If
    End Function


    ''' <summary>
    ''' Returns the first byte of the reply body as the comment id. It returns -1 if either wait
    ''' times out.
    ''' </summary>
    Public Function GetCommentIdByRecordID(ByVal idDataloger As Integer, ByVal idRecord As Integer) As Integer

        GetInfoByComment(eCmdToDataloger.ReadCommentIdByRecord, idDataloger, idRecord)
        Dim iReturn As Integer = 0
        If WaitForBytes(2, fGlobalTimeout) Then
            iReturn = ReadWord()
            If Not WaitForBytes(iReturn, fGlobalTimeout) Then
            Else
                Return ReadByte()
            End If
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Any timeout returns the defaults: empty date and text, record id 0 and checksum 0.
    ''' </summary>
    Public Function GetCommentPropertysByID(ByVal idDataloger As Integer, ByVal idComment As Integer) As ICommentSettings
        Dim oCommentSetting As New MainInfoOfDatalogers.DatalogerData.CommentSettings With {.lInUseRecordId = 0, .sCommentDate = String.Empty, .sCommentText = String.Empty, .CheckSum = 0}

        GetInfoByComment(eCmdToDataloger.ReadCommentPropertys, idDataloger, idComment)
        If WaitForBytes(2, fGlobalTimeout) Then
            Dim iSizePack As Integer = ReadWord()
            If WaitForBytes(iSizePack, fGlobalTimeout) Then
                ' The reply body is read in this order: a Long date, a byte record id and a word
                ' checksum. The text is whatever sInBuffer holds after those reads.
                oCommentSetting.sCommentDate = ConvertToDateString(ReadLong())
                oCommentSetting.lInUseRecordId = ReadByte()
                oCommentSetting.CheckSum = ReadWord()
                oCommentSetting.sCommentText = sInBuffer
                Return oCommentSetting
            Else
                Return oCommentSetting
            End If
        End If
        Return oCommentSetting
    End Function

    Private Sub cmdComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComments.Click

        ' Comments are refreshed before the dialog opens. The delegates let the dialog reload
        ' comments, assign a comment to all loaded records and query the active comment while it
        ' is shown. The dialog is disposed after it closes.
        Dim frm As frmCommentsDataLogger = New frmCommentsDataLogger(oMainInfoOfDatalogers.GetCommentLength, oMainInfoOfDatalogers.GetCommentsCount, oMainInfoOfDatalogers.Comments, oMainInfoOfDatalogers.GetCurrentIdDataloger)
        GetCommentsForDataloger()
        frm.UpdateCommentsInfo = AddressOf GetCommentsForDataloger
        frm.SetActiveComment = AddressOf SetCommentForRecords
        frm.GetActiveCommentId = AddressOf GetActiveCommentId
        frm.isRecordsEmpty = AddressOf isRecordsEmpty
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True when oDataRecords holds at least one record, and False when it is Nothing or
    ''' empty.
    ''' </summary>
    Private Function isRecordsEmpty() As Boolean
        If oDataRecords IsNot Nothing AndAlso oDataRecords.Length > 0 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' With True, each record is queried on the device and the first positive comment id is
    ''' returned. With False, the first record's stored idComment is returned. No match, no records
    ''' or any exception gives 0.
    ''' </summary>
    Private Function GetActiveCommentId(ByVal FromDeviceOrBase As Boolean) As Integer
        Dim idComment As Integer = 0
        Try
            For Each itm As RecordInfo In oDataRecords
                If FromDeviceOrBase Then
                    idComment = GetCommentIdByRecordID(oMainInfoOfDatalogers.GetCurrentIdDataloger(), itm.idRecord)
                    If idComment > 0 Then
                        Return idComment
                    End If
                Else
                    Return itm.idComment
                End If
            Next
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Sends comment id 0 for each loaded record, unlinking every record from its comment.
    ''' </summary>
    Private Sub ClearAssignmentAllComments()
        For Each itm As RecordInfo In oDataRecords
            SendData(eCmdToDataloger.SetCommentForRecord, ChrW(oMainInfoOfDatalogers.GetCurrentIdDataloger) & ChrW(itm.idRecord) & vbNullChar, True)
        Next
    End Sub

    ''' <summary>
    ''' Sends record id 0 together with the given comment id.
    ''' </summary>
    Private Function ClearCommentForRecord(ByVal idComment As Integer) As Integer
        Return SendData(eCmdToDataloger.SetCommentForRecord, ChrW(oMainInfoOfDatalogers.GetCurrentIdDataloger) & vbNullChar & ChrW(idComment), True)
    End Function
    ''' <summary>
    ''' Sends one SetCommentForRecord command per loaded record, each carrying the same comment id.
    ''' </summary>
    Private Sub SetCommentForRecords(ByVal idComment As Integer)

        For Each itm As RecordInfo In oDataRecords
            SendData(eCmdToDataloger.SetCommentForRecord, ChrW(oMainInfoOfDatalogers.GetCurrentIdDataloger) & ChrW(itm.idRecord) & ChrW(idComment), True)
        Next
    End Sub

    ''' <summary>
    ''' Keeps the first collection's hosted buttons aligned to the right, sized to column 11's width
    ''' and the default row height minus 1.
    ''' </summary>
    Private Sub FlxRecordInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlxRecordInfo.Paint
        If CollButtonsInList IsNot Nothing Then
            For Each Controlitm In CollButtonsInList(0).Values
                Controlitm.UpdatePosition(AS_module.HostedControl.eAlign.Right, New Size(CInt(FlxRecordInfo.Cols(11).Width), CInt(FlxRecordInfo.Rows.DefaultSize - 1)))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Each line that is exactly "[Parameter]" gets a comment block inserted before it. The k-th
    ''' marker (0-based) uses CommentChanges(k + 1), so a missing key throws.
    ''' </summary>
    Private Sub AddCommentsToRecFile(ByVal pathToFile As String, ByVal CommentChanges As Dictionary(Of Integer, Dictionary(Of String, Integer)))
        Dim aText As List(Of String) = File.ReadAllLines(pathToFile, Encoding.Default).ToList

        ' Records the indexes of all markers before any insert is made.
        Dim CollInsertPogition As Integer() = aText.Select(Function(s1, i) Tuple.Create(s1, i)).Where(Function(s1) s1.Item1 = "[Parameter]").Select(Function(i) i.Item2).ToArray
        For Index = 0 To CollInsertPogition.Count - 1
            Dim sNewCommentText As String = GetTextComments(CommentChanges((Index + 1))).Item1
            Dim sOldCommentText As String = GetTextComments(CommentChanges((Index + 1))).Item2
            If sNewCommentText <> sOldCommentText Then
                ' Each insert adds a single list element even though it contains line breaks, so
                ' later markers move down by Index. For markers at 3 and 10, the inserts go at 3
                ' and 11. A [CommentsLog] section is added only when the new and old texts differ.
                aText.Insert(CollInsertPogition((Index)) + Index, "[Comment]" & Environment.NewLine & sNewCommentText & Environment.NewLine & "[CommentsLog]" & Environment.NewLine & sOldCommentText)
            Else
                aText.Insert(CollInsertPogition((Index)) + Index, "[Comment]" & Environment.NewLine & sNewCommentText)
            End If
        Next
        File.WriteAllLines(pathToFile, aText, Encoding.Default)
    End Sub

    ''' <summary>
    ''' An answer from the saved file-name configuration takes precedence. When that configuration
    ''' gives no value, the method checks the default part list for the name.
    ''' </summary>
    Private Function isExistMethodNameInFileName(ByVal TypeRecord As eTypeRecords, ByVal MethodName As String) As Boolean
        Dim sPath As String = GetCurrentRegistryPath(tabMain.TabPages(tabMain.SelectedIndex).Tag, TypeRecord)
        Dim bExist As Nullable(Of Boolean) = frmFileNameBuilder.ExistMethodInFinalText(sPath, Me, MethodName)
        If bExist.HasValue Then
            Return bExist
        Else
            CreateCollMethodsForFileName(TypeRecord)
            Return If(CollMethodsForFileName.Keys.Where(Function(s1) s1 = MethodName).Count > 0, True, False)
        End If
    End Function

    ''' <summary>
    ''' A saved final text is returned as is. Otherwise each part is resolved in dictionary order
    ''' and joined with "_". A delegate is invoked, a system part is invoked through
    ''' GetSystemMethodByName, and any other key is used as written. A base record might give
    ''' "Datalogger_5_Recorder_12_" plus the time text.
    ''' </summary>
    Private Function GetFileName(ByVal TypeRecord As eTypeRecords) As String
        Dim sFileName As String = String.Empty
        CreateCollMethodsForFileName(TypeRecord)
        Dim sPath As String = GetCurrentRegistryPath(tabMain.TabPages(tabMain.SelectedIndex).Tag, TypeRecord)
        sFileName = frmFileNameBuilder.GetFinalText(sPath, Me)
        If sFileName <> String.Empty Then
            Return sFileName
        Else
            For Index As Integer = 0 To (CollMethodsForFileName.Count - 1)
                If (CollMethodsForFileName.Values(Index) Is Nothing) Then
                    If ([Enum].IsDefined(GetType(AS_module.eSystemParts), CollMethodsForFileName.Keys(Index).ToString())) Then
                        sFileName = sFileName & frmFileNameBuilder.GetSystemMethodByName(CollMethodsForFileName.Keys(Index).ToString).Invoke & "_"
                    Else
                        sFileName = sFileName & CollMethodsForFileName.Keys(Index).ToString & "_"
                    End If
                Else
                    sFileName = sFileName & CollMethodsForFileName.Values(Index).Invoke & "_"
                End If

            Next
            Return sFileName.TrimEnd("_")
        End If
    End Function

    Private Sub cmdFileNameEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileNameEdit.Click
        Dim CollInfoRecord As New List(Of String) From {"_", "0", "0"}
        ' The base tab selects 0, and any other tab selects 1.
        Dim TypeRecord As eTypeRecords = If(tabBaseRecord.IsSelected = True, 0, 1)

        Dim sPath As String = GetCurrentRegistryPath(tabMain.TabPages(tabMain.SelectedIndex).Tag, TypeRecord)
        Dim sFinalFileName As String = frmFileNameBuilder.GetFinalText(sPath, Me)
        ' With no saved final text, the builder is opened with its default configuration.
        Dim bSetDefaultConfig As Boolean = If(sFinalFileName <> String.Empty, False, True)

        Dim frm As New frmFileNameBuilder(sPath, bSetDefaultConfig, Me, Nothing)
        CreateCollMethodsForFileName(TypeRecord)
        With frm
            If CollMethodsForFileName IsNot Nothing Then
                ' Parts are classified this way: system parts are eSystem, parts with no delegate
                ' are editable literals, and parts with a delegate are not editable.
                For Index As Integer = 0 To (CollMethodsForFileName.Count - 1)
                    If ([Enum].IsDefined(GetType(AS_module.eSystemParts), CollMethodsForFileName.Keys(Index).ToString())) Then
                        .AddFormParts(CollMethodsForFileName.Keys(Index), AS_module.ePartType.eSystem, True, Nothing)
                    Else
                        If (CollMethodsForFileName.Values(Index) Is Nothing) Then
                            .AddFormParts(CollMethodsForFileName.Keys(Index), AS_module.ePartType.eEditable, True, Nothing)
                        Else
                            .AddFormParts(CollMethodsForFileName.Keys(Index), AS_module.ePartType.eNotEditable, True, Nothing)
                        End If
                    End If
                Next
            End If
        End With
        ' Only OK updates the label, and the default extension is appended to the built name.
        If ShowModalWindow(frm) = DialogResult.OK Then
            lblFileName.Text = frmFileNameBuilder.GetFinalText(frm.FinalMethods) + sFileExtensionByDefault
        End If
    End Sub

    ''' <summary>
    ''' Builds a single log from the CollCommentChanges field; the CommentChanges parameter is not
    ''' read.
    ''' </summary>
    Private Sub AddCommentsToExtraFile(ByVal pathToFile As String, ByVal CommentChanges As Dictionary(Of Integer, Dictionary(Of String, Integer)))
        Dim aText As List(Of String) = File.ReadAllLines(pathToFile, Encoding.Default).ToList
        Dim CollCommentsLogs As New Dictionary(Of String, Integer)
        Dim iValue As Integer
        Dim sComment As String

        ' A key is added only the first time it appears, and only if it is the very first entry or
        ' its value differs from the last value added. For {1:{"a":3}, 2:{"b":3,"c":4}}, the log
        ' gets a:3 and c:4, and b is skipped.
        For Index = 0 To CollCommentChanges.Count - 1
            Dim tmpDictCommentChanges = CollCommentChanges(Index + 1)
            For Item = 0 To tmpDictCommentChanges.Count - 1
                Dim sKey = tmpDictCommentChanges.Keys(Item)
                Dim iValTmp As String = tmpDictCommentChanges.Values(Item)

                If Not CollCommentsLogs.TryGetValue(sKey, iValue) Then
                    If (Index = 0 And Item = 0) OrElse iValTmp <> CollCommentsLogs.Values(CollCommentsLogs.Values.Count - 1) Then
                        CollCommentsLogs.Add(sKey, iValTmp)
                    End If
                End If
            Next
        Next
        sComment = GetTextComments(CollCommentsLogs).Item2


        ' Inserted as one list element at index 2 and written out with its embedded line breaks.
        aText.Insert(2, "[CommentsLog]" & Environment.NewLine & sComment)
        File.WriteAllLines(pathToFile, aText, Encoding.Default)


    End Sub

    ''' <summary>
    ''' Base and Extended records get five parts. Every other type also gets Snapshot_id before the
    ''' time part. The delegates run only when invoked, so they read the grid row current at that
    ''' moment.
    ''' </summary>
    Private Sub CreateCollMethodsForFileName(Optional ByVal TypeRecord As eTypeRecords = eTypeRecords.Base)
        If TypeRecord = eTypeRecords.Base Or TypeRecord = eTypeRecords.Extended Then
            Me.CollMethodsForFileName = New Dictionary(Of String, AS_module.GetText) From {{"Datalogger", Nothing},
                                                                                                       {"Datalogger_id", Function() oMainInfoOfDatalogers.GetCurrentIdDataloger},
                                                                                                       {"Recorder", Nothing},
                                                                                                       {"Record_id", Function() CInt(FlxRecordInfo(FlxRecordInfo.Row, 0))},
                                                                                                       {AS_module.eSystemParts.eTime.ToString(), Nothing}}
        Else
            Me.CollMethodsForFileName = New Dictionary(Of String, AS_module.GetText) From {{"Datalogger", Nothing},
                                                                                          {"Datalogger_id", Function() oMainInfoOfDatalogers.GetCurrentIdDataloger},
                                                                                          {"Recorder", Nothing},
                                                                                          {"Record_id", Function() CInt(FlxRecordInfo(FlxRecordInfo.Row, 0))},
                                                                                          {"Snapshot_id", Function() SetSnashotId()},
                                                                                          {AS_module.eSystemParts.eTime.ToString(), Nothing}}
        End If
    End Sub

    ''' <summary>
    ''' Looks up the record under the key "id" followed by the grid row's record number. It returns
    ''' 0 when no such record exists.
    ''' </summary>
    Function SetSnashotId() As Integer
        Dim Recordid = CInt(FlxRecordInfo(FlxRecordInfo.Row, 0))
        If oDataRecords("id" & Recordid) Is Nothing Then
            Return 0
        Else
            Return oDataRecords("id" & Recordid).iCurrentSnapshotId
        End If
    End Function

    ''' <summary>
    ''' The first Case compares PartName with itself and so matches every name. An unknown name
    ''' throws on the dictionary lookup, and the Catch then shows the message and returns a delegate
    ''' that yields an empty string.
    ''' </summary>
    Function GetMethodForName(ByVal PartName As String) As AS_module.GetText Implements AS_module.IMethodByName.GetMethodForName
        Try
            Select Case PartName
                Case PartName
                    Return CollMethodsForFileName(PartName)
                Case Else
                    Return Function() As String
                               Return String.Empty
                           End Function
            End Select

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Function() As String
                       Return String.Empty
                   End Function

        End Try
    End Function

    ''' <summary>
    ''' Double-clicks outside cells are always cancelled. On a cell, the grid's default double-click
    ''' is allowed while editing is off, and a left double-click is cancelled while editing is on.
    ''' </summary>
    Private Sub FlxRecordInfo_BeforeDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxRecordInfo.BeforeDoubleClick
        Dim flex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim row As Integer = flex.HitTest(e.X, e.Y).Row
        Dim col As Integer = flex.HitTest(e.X, e.Y).Column

        If flex.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
            If chkEdit.Checked = False Then
                e.Cancel = False
            Else
                If e.Button = MouseButtons.Left Then e.Cancel = True
            End If
            Exit Sub
        End If
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' A left double-click on a cell turns on edit mode when the checkbox is off and enabled.
    ''' </summary>
    Private Sub FlxRecordInfo_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxRecordInfo.MouseDoubleClick
        Dim flex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim row As Integer = flex.HitTest(e.X, e.Y).Row
        Dim col As Integer = flex.HitTest(e.X, e.Y).Column

        If e.Button = MouseButtons.Left And flex.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
            If chkEdit.Checked = False AndAlso chkEdit.Enabled Then chkEdit.Value = True
        End If
    End Sub

End Class
