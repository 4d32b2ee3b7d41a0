Partial Module Grafikroutinen

    ''' <summary>
    ''' Reads the recordings of a recorder file (.rec) as frmGraphT/frmGraphX write them: per
    ''' recording [RecordingTime] or [RecordingTimeBinary], the date line, [Comment], the comment,
    ''' [RecordingStart] with the ring offset, [Parameter] with one line per curve
    ''' (number, "name", "unit", graph min, graph max, par min, par max, "format"), [Data] and
    ''' [TotalTime] / [TotalTimeBinary]. sRec gets the count and sInfo(1..count); False when the
    ''' file holds no recording.
    ''' </summary>
    Public Function ReadRecorderFileInfo(ByVal sFileName As String, ByRef sRec As RecorderStruct) As Boolean
        ' The whole file is read at once. All later positions are character indexes into sText.
        Dim bData() As Byte = IO.File.ReadAllBytes(sFileName)
        ' Code page 28591 (ISO-8859-1) maps every byte to exactly one character. Because of this,
        ' the indexes found here can later serve as byte offsets into the same file in
        ' ReadRecorderData.
        Dim sText As String = Text.Encoding.GetEncoding(28591).GetString(bData)
        Dim oStarts As New List(Of Integer)
        Dim lPos As Integer = 0
        ' This collects the start index of every "[RecordingTime" header, binary or not. Each
        ' recording runs from its header to the next header, or to the end of the text.
        Do
            Dim lNext As Integer = sText.IndexOf("[RecordingTime", lPos, StringComparison.Ordinal)
            If lNext < 0 Then Exit Do
            oStarts.Add(lNext)
            lPos = lNext + 1
        Loop
        sRec.wRecCount = CShort(oStarts.Count)
        ' sInfo is used from index 1. Index 0 stays unused, and an empty file leaves only that
        ' element.
        ReDim sRec.sInfo(oStarts.Count)
        ' fParMin, fParMax and sFormat must exist before the parameter lines are written into them
        ' by index.
        If sRec.fParMin Is Nothing Then sRec.Initialize()
        For r As Integer = 0 To oStarts.Count - 1
            Dim lEnd As Integer = If(r < oStarts.Count - 1, oStarts(r + 1), sText.Length)
            With sRec.sInfo(r + 1)
                ' Seek positions are stored one-based, one past the zero-based index.
                ' ReadRecorderData subtracts 1 from lSeekPosTotalTime again.
                .lSeekPosBegin = oStarts(r) + 1
                ' "[RecordingTimeBinary]" has 21 characters. Math.Min keeps Substring inside the
                ' recording when less text remains.
                .bRecBinary = sText.Substring(oStarts(r), Math.Min(21, lEnd - oStarts(r))).StartsWith("[RecordingTimeBinary]")
                ' The first "]" after the start closes the header itself, so this returns the date
                ' line that follows the header.
                Dim sDate As String = RecLineAfter(sText, oStarts(r), lEnd, "]")
                ' After the '#' signs are removed, the first two comma-separated parts are joined
                ' with a space and parsed with the invariant culture. If parsing fails, TryParse
                ' leaves sRecTime at Date.MinValue.
                Dim sParts() As String = sDate.Replace("#", "").Split(","c)
                If sParts.Length >= 2 Then
                    Date.TryParse(sParts(0).Trim & " " & sParts(1).Trim, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, .sRecTime)
                    .sRecDate = .sRecTime.Date
                End If
                .sRecFileDate = IO.File.GetLastWriteTime(sFileName)
                .sDescription = RecLineAfter(sText, oStarts(r), lEnd, "[Comment]")
                ' Val of an empty or missing line gives 0, which ReadRecorderData treats as no
                ' ring offset.
                .lSeekPosRecStart = CInt(Val(RecLineAfter(sText, oStarts(r), lEnd, "[RecordingStart]")))
                Dim lParam As Integer = sText.IndexOf("[Parameter]", oStarts(r), lEnd - oStarts(r), StringComparison.Ordinal)
                Dim lData As Integer = sText.IndexOf("[Data]" & vbCrLf, oStarts(r), lEnd - oStarts(r), StringComparison.Ordinal)
                ' A recording without a [Parameter] block or a "[Data]" line keeps its count and
                ' the fields set so far. Its curve and data fields are skipped.
                If lParam < 0 Or lData < 0 Then Continue For
                .lSeekPosParameter = lParam + 1
                ' "[Data]" plus CR LF is 8 characters, so the data begins right after that line.
                .lRecDataStart = lData + 8
                Dim oNumbers As New List(Of Integer), oNames As New List(Of String)
                ' "[Parameter]" plus CR LF is 13 characters. The lines between that header and
                ' "[Data]" are split, and empty lines are dropped.
                For Each sLine As String In sText.Substring(lParam + 13, Math.Max(0, lData - lParam - 13)).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim sField() As String = SplitRecLine(sLine)
                    ' A line with fewer than the eight fields (number, name, unit, two graph
                    ' limits, two parameter limits, format) is ignored. It gets no curve index.
                    If sField.Length < 8 Then Continue For
                    Dim wCurve As Integer = oNumbers.Count
                    ' At most 21 curves are taken, at indexes 0 to 20.
                    If wCurve > 20 Then Exit For
                    oNumbers.Add(CInt(Val(sField(0))))
                    oNames.Add(sField(1))
                    ' These three arrays belong to sRec, not to one recording. Every recording
                    ' writes them by curve index, so the last recording that has parameters
                    ' determines them.
                    sRec.fParMin(wCurve) = Val(sField(5))
                    sRec.fParMax(wCurve) = Val(sField(6))
                    sRec.sFormat(wCurve) = sField(7)
                Next
                .wRecNumberCount = CShort(oNumbers.Count)
                .lRecNumber = oNumbers.ToArray
                .sRecName = oNames.ToArray
                ' Each array gets at least one element, even with no curves. By default every
                ' curve is selected and keeps its order in the file.
                ReDim .bCurveSelect(Math.Max(0, oNumbers.Count - 1))
                ReDim .wCurvePosition(Math.Max(0, oNumbers.Count - 1))
                ReDim .wValueIndexInFile(Math.Max(0, oNumbers.Count - 1))
                For i As Integer = 0 To oNumbers.Count - 1
                    .bCurveSelect(i) = True
                    .wCurvePosition(i) = CShort(i)
                    .wValueIndexInFile(i) = CShort(i)
                Next
                ' "[TotalTime" is only searched after the data start. Without it, the seek
                ' position and fRecTime are 0, and the duration reads "0.000 s".
                Dim lTotal As Integer = sText.IndexOf("[TotalTime", lData, lEnd - lData, StringComparison.Ordinal)
                .lSeekPosTotalTime = If(lTotal < 0, 0, lTotal + 1)
                .fRecTime = If(lTotal < 0, 0, Val(RecLineAfter(sText, lTotal, lEnd, "]")))
                .sRecDuration = Format(.fRecTime, "0.000") & " s"
            End With
        Next
        ' A selection that is still within 1..wRecCount is kept. Otherwise it becomes 1, or 0 when
        ' there is no recording.
        If sRec.wRecSelect < 1 Or sRec.wRecSelect > sRec.wRecCount Then sRec.wRecSelect = CShort(If(sRec.wRecCount > 0, 1, 0))
        Return sRec.wRecCount > 0
    End Function

    ''' <summary>
    ''' The samples of one recording (sInfo from ReadRecorderFileInfo) in time order: fTimes in s,
    ''' fValues one value per curve of the file. A ring recording starts at its ring offset.
    ''' </summary>
    Public Sub ReadRecorderData(ByVal sFileName As String, ByVal sInfo As RecorderInfoStruct, ByRef fTimes As List(Of Double), ByRef fValues As List(Of Double()))
        Dim bData() As Byte = IO.File.ReadAllBytes(sFileName)
        Dim lStart As Integer = sInfo.lRecDataStart
        ' lSeekPosTotalTime is one-based, so subtracting 1 gives the byte index of the
        ' "[TotalTime" header, where the data ends. Without that header, the data runs to the end
        ' of the file.
        Dim lEnd As Integer = If(sInfo.lSeekPosTotalTime > 0, sInfo.lSeekPosTotalTime - 1, bData.Length)
        Dim wCount As Integer = sInfo.wRecNumberCount
        fTimes = New List(Of Double)
        fValues = New List(Of Double())
        ' Both lists stay empty when the recording has no data start or the range is inverted.
        If lStart <= 0 Or lStart > lEnd Then Exit Sub
        Dim oRecords As New List(Of Double())
        If sInfo.bRecBinary Then
            ' A binary record is the time followed by one Double per curve, 8 bytes each. With 3
            ' curves a record is 32 bytes.
            Dim lSize As Integer = 8 * (wCount + 1)
            Dim lPos As Integer = lStart
            ' An incomplete record at the end of the range is not read.
            While lPos + lSize <= lEnd
                Dim fRecord(wCount) As Double
                For i As Integer = 0 To wCount
                    fRecord(i) = BitConverter.ToDouble(bData, lPos + 8 * i)
                Next
                oRecords.Add(fRecord)
                lPos += lSize
            End While
        Else
            ' Only the data range is decoded, with the same one-byte-per-character code page as
            ' ReadRecorderFileInfo.
            Dim sText As String = Text.Encoding.GetEncoding(28591).GetString(bData, lStart, lEnd - lStart)
            For Each sLine As String In sText.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Text records are tab-separated, with the time in field 0. A line with an empty
                ' first field is skipped.
                Dim sField() As String = sLine.Trim.Split(ChrW(9))
                If sField.Length < 1 OrElse sField(0).Trim = "" Then Continue For
                Dim fRecord(wCount) As Double
                ' Missing fields stay 0, and fields beyond wCount + 1 are ignored. Commas are
                ' turned into points because Val reads only '.' as the decimal separator.
                For i As Integer = 0 To Math.Min(wCount, sField.Length - 1)
                    fRecord(i) = Val(sField(i).Trim.Replace(",", "."))
                Next
                oRecords.Add(fRecord)
            Next
        End If
        ' A ring recording: the oldest record follows the ring offset (bytes from the data start).
        Dim lFirst As Integer = 0
        ' lFirst is the index of the oldest record, computed as the ring offset divided by the
        ' record length. Binary, 2 curves: 24-byte records, so an offset of 240 gives record 10.
        ' Text, 2 curves: 20 * 3 + 2 = 62, so an offset of 124 gives record 2.
        If sInfo.lSeekPosRecStart > 0 And oRecords.Count > 0 Then
            If sInfo.bRecBinary Then
                lFirst = sInfo.lSeekPosRecStart \ (8 * (wCount + 1))
            Else
                lFirst = sInfo.lSeekPosRecStart \ Math.Max(1, 20 * (wCount + 1) + 2)
            End If
            ' An offset beyond the records read leaves the order unchanged.
            If lFirst >= oRecords.Count Then lFirst = 0
        End If
        For k As Integer = 0 To oRecords.Count - 1
            ' The records are rotated by lFirst. With 50 records and lFirst 10, the output runs
            ' 10..49, then 0..9.
            Dim fRecord() As Double = oRecords((k + lFirst) Mod oRecords.Count)
            fTimes.Add(fRecord(0))
            ' Field 0 is the time and goes to fTimes, while fValue holds the curves only. It has
            ' at least one element, even with no curves.
            Dim fValue(Math.Max(0, wCount - 1)) As Double
            For i As Integer = 0 To wCount - 1
                fValue(i) = fRecord(i + 1)
            Next
            fValues.Add(fValue)
        Next
    End Sub

    ''' <summary>The line after the first sMark between lFrom and lTo.</summary>
    Private Function RecLineAfter(ByVal sText As String, ByVal lFrom As Integer, ByVal lTo As Integer, ByVal sMark As String) As String
        ' This finds sMark in lFrom..lTo, then the CR LF ending that line, and returns the next
        ' line. It returns "" when either the mark or the line end is missing inside the range.
        Dim lPos As Integer = sText.IndexOf(sMark, lFrom, lTo - lFrom, StringComparison.Ordinal)
        If lPos < 0 Then Return ""
        lPos = sText.IndexOf(vbCrLf, lPos, lTo - lPos, StringComparison.Ordinal)
        If lPos < 0 Then Return ""
        ' Math.Max keeps the search count from going negative when the line break is at the end of
        ' the range. The last line then runs to lTo.
        Dim lEnd As Integer = sText.IndexOf(vbCrLf, lPos + 2, Math.Max(0, lTo - lPos - 2), StringComparison.Ordinal)
        If lEnd < 0 Then lEnd = lTo
        Return sText.Substring(lPos + 2, lEnd - lPos - 2)
    End Function

    ''' <summary>The fields of a line VB's WriteLine wrote (comma separated, texts in quotes).</summary>
    Private Function SplitRecLine(ByVal sLine As String) As String()
        Dim oFields As New List(Of String)
        Dim sField As New Text.StringBuilder
        Dim bQuote As Boolean
        ' Each quote toggles bQuote and is dropped, so commas inside quotes stay in the field. For
        ' example, 1,"a, b" yields "1" and "a, b". A doubled quote toggles twice and leaves no
        ' quote character.
        For Each c As Char In sLine
            If c = """"c Then
                bQuote = Not bQuote
            ElseIf c = ","c And Not bQuote Then
                oFields.Add(sField.ToString.Trim)
                sField.Clear()
            Else
                sField.Append(c)
            End If
        Next
        ' The last field is always added, so an empty line yields one empty field.
        oFields.Add(sField.ToString.Trim)
        Return oFields.ToArray
    End Function

End Module
