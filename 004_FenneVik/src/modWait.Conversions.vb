Option Strict Off
Option Explicit On

Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO

''' <summary>
''' The file conversions the waiting window runs (ExecSubRoutine): recorder files (.rec) and CSV
''' files into a record database (.recdb, the layout modDataBase creates), and CSS data logger
''' files into a recorder file (.rec, the layout frmRecorder writes). Results as the callers read
''' them: -1 converted, 0 failed.
''' </summary>
Partial Module modWait

    ''' <summary>Every recording of the recorder file sFileDlg(30) into the record database sFileDlg(31).</summary>
    Public Function DoConvertRecToDB() As Short
        ' Each path is sPath and sFileName joined as they stand; no separator is added.
        Dim sRecFile As String = sFileDlg(30).sPath & sFileDlg(30).sFileName
        Dim sDBFile As String = sFileDlg(31).sPath & sFileDlg(31).sFileName
        Dim sRec As New RecorderStruct
        Dim fTimes As List(Of Double) = Nothing
        Dim fValues As List(Of Double()) = Nothing
        Try
            ' If the header of the recorder file can't be read, the function returns 0 before
            ' anything is written to the database.
            If Not ReadRecorderFileInfo(sRecFile, sRec) Then Return 0
            ' Each recording 1..wRecCount becomes a record of its own in the database, so a file
            ' with three recordings adds three records.
            For r As Integer = 1 To sRec.wRecCount
                With sRec.sInfo(r)
                    ' A recording without series is skipped and writes no record.
                    If .wRecNumberCount = 0 Then Continue For
                    ' The samples of this recording are read into fTimes and fValues, which then
                    ' go unchanged to WriteRecordToRecDB.
                    ReadRecorderData(sRecFile, sRec.sInfo(r), fTimes, fValues)
                    Dim sUnits(.wRecNumberCount - 1) As String
                    Dim fMin(.wRecNumberCount - 1) As Double
                    Dim fMax(.wRecNumberCount - 1) As Double
                    Dim sFormats(.wRecNumberCount - 1) As String
                    For i As Integer = 0 To .wRecNumberCount - 1
                        ' The unit comes from the parameter definition now loaded, looked up by
                        ' number; a number it lacks (index 0) gives an empty unit. The ranges and
                        ' formats come from the recorder file.
                        Dim lIndex As Integer = GetParamIndexOfNumber(.lRecNumber(i))
                        sUnits(i) = If(lIndex > 0, sParams(lIndex).sUnit, "")
                        fMin(i) = sRec.fParMin(i)
                        fMax(i) = sRec.fParMax(i)
                        sFormats(i) = sRec.sFormat(i)
                    Next i
                    ' A failure returns 0 at once. Records already written for earlier recordings
                    ' remain in the database.
                    If Not WriteRecordToRecDB(sDBFile, .sDescription, .sRecTime, .lRecNumber, .sRecName, sUnits, fMin, fMax, sFormats, fTimes, fValues) Then Return 0
                End With
            Next r
            Return -1
        Catch ex As Exception
            ' Any exception is shown in full and reported as failure (0).
            MessageBox.Show(ex.ToString)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The CSV file sFileDlg(34) in the format chosen in frmCSVImport (vGlobalHandOver(2)) into the
    ''' record database sFileDlg(31): the first column is the time, each further column a series
    ''' named by the name row (its unit from the unit row).
    ''' </summary>
    Public Function DoConvertCSVToDB() As Short
        Dim sCsvFile As String = sFileDlg(34).sPath & sFileDlg(34).sFileName
        Dim sDBFile As String = sFileDlg(31).sPath & sFileDlg(31).sFileName
        Dim sCsv As New sCsvImportStruct
        Dim sLines() As String
        Dim sFields() As String
        Dim sNames As New List(Of String)
        Dim sUnits As New List(Of String)
        Dim fTimes As New List(Of Double)
        Dim fValues As New List(Of Double())
        Dim wCount As Integer
        Try
            ' The import mode chosen in the dialog decides the name, unit and data row numbers
            ' that InitCsvFormat sets and that the loop below compares against.
            sCsv.eCsvImportMode = CType(vGlobalHandOver(2), eCsvImportModes)
            InitCsvFormat(sCsv)
            ' Reads the date of the recording and the start time as the import dialog showed them.
            AnalyzeCSVFile(sCsv, sCsvFile)
            sLines = File.ReadAllLines(sCsvFile, System.Text.Encoding.GetEncoding(1252))
            ' lLine is 1-based so it can be compared directly with lNameRow, lUnitRow and
            ' lDataRow.
            For lLine As Integer = 1 To sLines.Length
                Dim sRead As String = sLines(lLine - 1)
                ' Empty lines are skipped but still counted, so the row numbers stay real file
                ' line numbers.
                If sRead = "" Then Continue For
                ' In modes other than eCAT the fields are separated by ";", so decimal commas in
                ' data rows become points for Val; for example, "0,5;1,25" becomes "0.5;1.25". In
                ' eCAT the comma separates fields and is left alone.
                If sCsv.eCsvImportMode <> eCsvImportModes.eCAT And lLine >= sCsv.lDataRow Then sRead = Replace(sRead, ",", ".")
                sFields = sRead.Split(If(sCsv.eCsvImportMode = eCsvImportModes.eCAT, ","c, ";"c))
                If lLine = sCsv.lNameRow Then
                    ' Field 0 is the time column, so names start at field 1, and angle brackets
                    ' are stripped: "<Speed>" gives "Speed".
                    For i As Integer = 1 To sFields.Length - 1
                        sNames.Add(Trim(Replace(Replace(sFields(i), "<", ""), ">", "")))
                    Next i
                ElseIf lLine = sCsv.lUnitRow Then
                    For i As Integer = 1 To sFields.Length - 1
                        ' Square brackets around units are stripped: "[rpm]" gives "rpm".
                        sUnits.Add(Trim(Replace(Replace(sFields(i), "[", ""), "]", "")))
                    Next i
                ElseIf lLine >= sCsv.lDataRow And sCsv.lDataRow > 0 Then
                    If sCsv.eCsvImportMode = eCsvImportModes.eNiemetzDataLogger Then
                        Dim sTime() As String = sFields(0).Split(":"c)
                        ' A time written as d:h:m:s is turned into seconds; for example,
                        ' "0:01:02:03" gives 3600 + 120 + 3 = 3723.
                        If sTime.Length = 4 Then sFields(0) = ((Val(sTime(0)) * 24 * 3600) + (Val(sTime(1)) * 3600) + (Val(sTime(2)) * 60) + Val(sTime(3))).ToString(CultureInfo.InvariantCulture)
                    End If
                    ' The column count is fixed by the first data row as the larger of the name
                    ' count and the fields after the time. Later rows with extra fields are cut,
                    ' and missing fields stay 0.
                    If wCount = 0 Then wCount = Math.Max(sNames.Count, sFields.Length - 1)
                    Dim fRecord(wCount - 1) As Double
                    For i As Integer = 0 To wCount - 1
                        If i + 1 < sFields.Length Then fRecord(i) = Val(Trim(sFields(i + 1)))
                    Next i
                    ' Times are stored relative to the start time that AnalyzeCSVFile read.
                    fTimes.Add(Val(Trim(sFields(0))) - sCsv.fStartTime)
                    fValues.Add(fRecord)
                End If
            Next lLine
            If wCount = 0 Then Return 0

            Dim lNumbers(wCount - 1) As Integer
            Dim sName(wCount - 1) As String
            Dim sUnit(wCount - 1) As String
            Dim fMin(wCount - 1) As Double
            Dim fMax(wCount - 1) As Double
            Dim sFormats(wCount - 1) As String
            For i As Integer = 0 To wCount - 1
                ' CSV columns carry no parameter numbers, so the series are numbered 1..wCount.
                lNumbers(i) = i + 1
                ' A missing or empty name becomes "Column n", for example "Column 3" for the third
                ' series.
                sName(i) = If(i < sNames.Count AndAlso sNames(i) <> "", sNames(i), "Column " & (i + 1))
                sUnit(i) = If(i < sUnits.Count, sUnits(i), "")
                Dim wColumn As Integer = i
                ' wColumn is a copy of i for the lambdas to use.
                fMin(i) = fValues.Select(Function(x) x(wColumn)).DefaultIfEmpty(0).Min
                fMax(i) = fValues.Select(Function(x) x(wColumn)).DefaultIfEmpty(0).Max
                ' A flat series gets a range of width 1; if every value is 5, the range is 5..6.
                If fMax(i) <= fMin(i) Then fMax(i) = fMin(i) + 1
                sFormats(i) = "0.000"
            Next i
            ' The record's comment is the CSV file name and its start is the record date found by
            ' AnalyzeCSVFile.
            Return If(WriteRecordToRecDB(sDBFile, GetFilename(sCsvFile), sCsv.cRecordDate, lNumbers, sName, sUnit, fMin, fMax, sFormats, fTimes, fValues), -1S, 0S)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The CSS data logger file sFileDlg(27) into the recorder file sFileDlg(28) (appended as a
    ''' text recording). The first line names the columns ("TimestampEpoch" and the channels); a
    ''' channel named by a parameter number or name of the definition is shown as that parameter,
    ''' the others by their column name. Returns -1 when written.
    ''' </summary>
    Public Function DoConvertLoggerFileToRec() As Short
        Dim sSource As String = sFileDlg(27).sPath & sFileDlg(27).sFileName
        Dim sTarget As String = sFileDlg(28).sPath & sFileDlg(28).sFileName
        Dim sLines() As String
        Dim sHeader() As String
        Dim cSeparator As Char
        Dim dStart As Date
        Dim fStart As Double = Double.NaN
        Dim oText As New System.Text.StringBuilder
        Try
            sLines = File.ReadAllLines(sSource, System.Text.Encoding.GetEncoding(1252))
            ' The file needs a header line and at least one more line.
            If sLines.Length < 2 Then Return 0
            ' The separator is chosen from the header line: ";" if present, otherwise a tab,
            ' otherwise a comma.
            cSeparator = If(sLines(0).Contains(";"), ";"c, If(sLines(0).Contains(vbTab), ChrW(9), ","c))
            sHeader = sLines(0).Split(cSeparator)
            If sHeader.Length < 2 Then Return 0

            oText.AppendLine("[RecordingTime]")
            ' The first line whose first field is numeric gives the start time in epoch seconds;
            ' lines that aren't numeric are skipped here and in the data loop.
            For lLine As Integer = 1 To sLines.Length - 1
                Dim sFields() As String = sLines(lLine).Split(cSeparator)
                If sFields.Length < 2 OrElse Not IsNumeric(sFields(0)) Then Continue For
                fStart = Val(sFields(0))
                Exit For
            Next lLine
            If Double.IsNaN(fStart) Then Return 0
            ' Epoch seconds count from 1970-01-01. ToLocalTime treats this unspecified date as UTC
            ' and shifts it to local time.
            dStart = New Date(1970, 1, 1).AddSeconds(fStart).ToLocalTime
            ' Characters like # aren't DateTime format specifiers, so each date and time part
            ' comes out wrapped in literal # signs.
            oText.AppendLine(dStart.ToString("#yyyy-MM-dd#, #HH:mm:ss#", CultureInfo.InvariantCulture))
            oText.AppendLine("[Comment]")
            oText.AppendLine(GetFilename(sSource))
            oText.AppendLine("[RecordingStart]")
            oText.AppendLine(Space(12))
            oText.AppendLine("[Parameter]")
            For i As Integer = 1 To sHeader.Length - 1
                Dim sColumn As String = Trim(sHeader(i))
                ' A numeric column header is first tried as a parameter number; otherwise the
                ' header is matched against sOriginalName of the definition.
                Dim lIndex As Integer = If(IsNumeric(sColumn), GetParamIndexOfNumber(CInt(Val(sColumn))), 0)
                If lIndex = 0 And Not sParams Is Nothing Then
                    For k As Integer = 1 To UBound(sParams)
                        If Not sParams(k) Is Nothing AndAlso sParams(k).sOriginalName = sColumn Then lIndex = k : Exit For
                    Next k
                End If
                If lIndex > 0 Then
                    With sParams(lIndex)
                        ' The parameter line holds number, name, unit, minimum and maximum
                        ' (written twice) and format, with invariant numbers.
                        oText.AppendLine(String.Format(CultureInfo.InvariantCulture, "{0},""{1}"",""{2}"",{3},{4},{3},{4},""{5}""", .lNumber, .sOriginalName, .sUnit, .fParMin, .fParMax, .sFormat))
                    End With
                Else
                    ' A column that matches no parameter keeps its column index as its number, a
                    ' range of 0..100 and the format "0.000".
                    oText.AppendLine(String.Format(CultureInfo.InvariantCulture, "{0},""{1}"","""",0,100,0,100,""0.000""", i, sColumn))
                End If
            Next i
            oText.AppendLine("[Data]")
            Dim fTime As Double = 0
            For lLine As Integer = 1 To sLines.Length - 1
                Dim sFields() As String = sLines(lLine).Split(cSeparator)
                If sFields.Length < 2 OrElse Not IsNumeric(sFields(0)) Then Continue For
                ' Times are relative to the first numeric line, so that line gives 0.000; an epoch
                ' of 1000.5 with a start of 1000 gives 0.500.
                fTime = Val(sFields(0)) - fStart
                oText.Append(fTime.ToString("0.000", CultureInfo.InvariantCulture))
                For i As Integer = 1 To sHeader.Length - 1
                    ' Missing fields are written as 0; decimal commas become points, which can
                    ' only occur when the separator isn't a comma.
                    oText.Append(vbTab & If(i < sFields.Length, Trim(sFields(i)).Replace(",", "."), "0"))
                Next i
                oText.AppendLine()
            Next lLine
            oText.AppendLine("[TotalTime]")
            ' TotalTime is the time of the last data line written, or 0 if none was.
            oText.AppendLine(fTime.ToString("0.000", CultureInfo.InvariantCulture))
            ' The text is appended, so an existing recorder file gains one more recording.
            File.AppendAllText(sTarget, oText.ToString, System.Text.Encoding.GetEncoding(28591))
            Return -1
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Appends one record to the record database sDBFile (created when missing): its info row,
    ''' one params row per series and the samples (time in s from dStart, one value per series).
    ''' </summary>
    Private Function WriteRecordToRecDB(ByVal sDBFile As String, ByVal sComment As String, ByVal dStart As Date, ByVal lNumbers() As Integer, ByVal sNames() As String, ByVal sUnits() As String, ByVal fMin() As Double, ByVal fMax() As Double, ByVal sFormats() As String, ByVal fTimes As List(Of Double), ByVal fValues As List(Of Double())) As Boolean
        Dim sDB As SQLiteConnection = Nothing
        Dim lDBIndex As Integer
        ' The series count is taken from lNumbers; every other array must have at least that many
        ' entries.
        Dim wCount As Integer = lNumbers.Length
        Try
            ' The database is created when missing; lDBIndex receives the new record's index and
            ' sDB its open connection, which the Finally block closes.
            CreateRecDBTableRecordParams(sDBFile, lDBIndex, sDB, True)
            ' TotalTime is the time of the last sample, or 0 when there are no samples.
            InsertInTable(DatabaseTable.RecordInfo, New Dictionary(Of String, Object) From {
                {"@RecordingTime", GetInvariantTimeString(dStart)}, {"@XAxis", 1}, {"@DisplayStart", 0},
                {"@SoftwareVersion", sProperties.sSoftwareVersionName}, {"@System", sProperties.sSystemName},
                {"@ParFile", Path.GetFileNameWithoutExtension(sOpenConfigFile & "")}, {"@Comment", sComment},
                {"@TotalTime", If(fTimes.Count > 0, fTimes(fTimes.Count - 1), 0)}}, sDB)
            For i As Integer = 0 To wCount - 1
                ' Each record has its own params table, named with its index suffix; graph range
                ' and parameter range are both set to fMin..fMax, and every series starts selected
                ' and visible.
                InsertInTable(DatabaseTable.RecordParams & lDBIndex.ToString, New Dictionary(Of String, Object) From {
                    {"@ParNumber", lNumbers(i)}, {"@ParName", sNames(i)}, {"@Unit", sUnits(i)},
                    {"@GraphMin", fMin(i)}, {"@GraphMax", fMax(i)}, {"@ParMin", fMin(i)}, {"@ParMax", fMax(i)},
                    {"@Format", sFormats(i)}, {"@Selected", 1}, {"@Visible", 1}}, sDB)
            Next i
            CreateRecDBTableRecordData(lDBIndex, wCount, sDB, 0)

            ' All rows go in one transaction; disposing it without Commit, as on an exception,
            ' rolls the rows back.
            Using oTransaction As SQLiteTransaction = sDB.BeginTransaction()
                Using oCommand As SQLiteCommand = sDB.CreateCommand()
                    ' The column lists are built once; for wCount = 2 they are "TimeStamp,
                    ' RealDate, Parameter1, Parameter2" and "@TimeStamp, @RealDate, @P1, @P2".
                    Dim sColumns As New System.Text.StringBuilder("TimeStamp, RealDate")
                    Dim sValues As New System.Text.StringBuilder("@TimeStamp, @RealDate")
                    For i As Integer = 1 To wCount
                        sColumns.Append(", Parameter" & i)
                        sValues.Append(", @P" & i)
                    Next i
                    oCommand.CommandText = String.Format("INSERT INTO '{0}{1}' ({2}) VALUES ({3})", DatabaseTable.RecordData, lDBIndex, sColumns, sValues)
                    oCommand.Transaction = oTransaction
                    ' The progress maximum is at least 1, so zero samples still give a valid
                    ' range.
                    sWaiting.lBytesForProgressBar = Math.Max(1, fTimes.Count)
                    For k As Integer = 0 To fTimes.Count - 1
                        oCommand.Parameters.Clear()
                        oCommand.Parameters.AddWithValue("@TimeStamp", fTimes(k))
                        ' RealDate is the absolute sample time as an OLE Automation date.
                        oCommand.Parameters.AddWithValue("@RealDate", dStart.AddSeconds(fTimes(k)).ToOADate)
                        For i As Integer = 1 To wCount
                            ' A row shorter than wCount is filled up with 0.
                            oCommand.Parameters.AddWithValue("@P" & i, If(i - 1 < fValues(k).Length, fValues(k)(i - 1), 0))
                        Next i
                        oCommand.ExecuteNonQuery()
                        ' The waiting window's progress is updated every 200 rows.
                        If k Mod 200 = 0 Then sWaiting.lProgressBytesCount = k
                    Next k
                End Using
                oTransaction.Commit()
            End Using
            ' The index is created after all the data has been inserted.
            CreateRecDBIndex(lDBIndex, sDB)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        Finally
            If Not sDB Is Nothing Then sDB.Close()
        End Try
    End Function

End Module
