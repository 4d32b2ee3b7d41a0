' Reads the first lines of a delimited text file into an untyped DataTable, one table row per file
' line, using a row layout chosen by import mode. The caller sets eCsvImportMode and calls
' InitCsvFormat to fill in the row numbers. It then passes the same structure ByRef to
' AnalyzeCSVFile, which writes back the recording date and the start time from the first data row.
' Row numbers count from one, and -1 marks a row the mode doesn't have.
Imports System.IO
Imports System.Globalization

Module modCsvImport
    ''' <summary>
    ''' Holds the import mode, the line numbers of the name, unit, first data and date/time lines,
    ''' and the two values that analysis finds.
    ''' </summary>
    Public Structure sCsvImportStruct
        Public eCsvImportMode As eCsvImportModes
        Public lNameRow As Integer
        Public lUnitRow As Integer
        Public lDataRow As Integer
        Public lDateTimeRow As Integer
        Public lDateRow As Integer
        Public lTimeRow As Integer
        Public fStartTime As Double
        Public cRecordDate As DateTime
    End Structure

    Public Enum eCsvImportModes
        eDefault = 0
        eEDMotorTestBench = 1
        eNiemetzDataLogger = 2
        eCAT = 3
    End Enum

    ''' <summary>
    ''' Sets every row index to -1 first, so only the rows named for the current mode can match the
    ''' line counter, which starts at 1. eNiemetzDataLogger has no unit row, and only
    ''' eEDMotorTestBench uses separate date and time rows.
    ''' </summary>
    Public Sub InitCsvFormat(ByRef sCsvImport As sCsvImportStruct)
        sCsvImport.lNameRow = -1
        sCsvImport.lUnitRow = -1
        sCsvImport.lDataRow = -1
        sCsvImport.lDateTimeRow = -1
        sCsvImport.lDateRow = -1
        sCsvImport.lTimeRow = -1
        Select Case sCsvImport.eCsvImportMode
            Case eCsvImportModes.eDefault
                sCsvImport.lNameRow = 1
                sCsvImport.lUnitRow = 2
                sCsvImport.lDataRow = 3
            Case eCsvImportModes.eEDMotorTestBench
                sCsvImport.lNameRow = 7
                sCsvImport.lUnitRow = 8
                sCsvImport.lDataRow = 10
                sCsvImport.lDateRow = 2
                sCsvImport.lTimeRow = 3
            Case eCsvImportModes.eNiemetzDataLogger
                sCsvImport.lNameRow = 5
                sCsvImport.lDataRow = 6
                sCsvImport.lDateTimeRow = 4
            Case eCsvImportModes.eCAT
                sCsvImport.lNameRow = 1
                sCsvImport.lUnitRow = 2
                sCsvImport.lDataRow = 3
        End Select
    End Sub

    ''' <summary>
    ''' Reads at most 19 lines, since the loop stops when the counter reaches lMaxLineCount. If the
    ''' file ends earlier, ReadLine returns Nothing, which VB treats as equal to an empty string, so
    ''' the remaining lines are added as blank rows.
    ''' </summary>
    Public Function AnalyzeCSVFile(ByRef sCsvImport As sCsvImportStruct, ByVal sFileName As String) As DataTable
        Dim sr As StreamReader = Nothing
        Dim drDataRow As DataRow
        Dim asSplitString() As String = Nothing
        Dim sRead As String
        Dim lMaxLineCount As Integer = 20
        Dim lLineCounter As Integer = 1

        Dim dtTable As New DataTable

        If CheckFileLocked(sFileName) Then
            NORROLIXMsgBox(sLanguage(1074).Replace("xxx", sFileName), MsgBoxStyle.Exclamation, sLanguage(20), -1)
            Return dtTable
        End If

        ' Decodes with code page 1252 whatever the file's own encoding is.
        sr = New StreamReader(sFileName, System.Text.Encoding.GetEncoding(1252))
        Try

        Do
            sRead = sr.ReadLine
            If sRead <> String.Empty Then
                If lLineCounter = sCsvImport.lNameRow Then
                    sRead = Replace(sRead, "<", "")
                    sRead = Replace(sRead, ">", "")
                End If
                If lLineCounter = sCsvImport.lUnitRow Then
                    sRead = Replace(sRead, "[", "")
                    sRead = Replace(sRead, "]", "")
                End If
                If sCsvImport.eCsvImportMode = eCsvImportModes.eCAT Then
                    asSplitString = sRead.Split(","c)
                Else
                    ' From the first data row on, decimal commas become points before the line is
                    ' split on semicolons; CAT files are comma-separated, so they skip this step.
                    If lLineCounter >= sCsvImport.lDataRow Then
                        sRead = Replace(sRead, ",", ".")
                    End If
                    asSplitString = sRead.Split(";"c)
                    If sCsvImport.eCsvImportMode = eCsvImportModes.eNiemetzDataLogger Then
                        'Time-String in Sekunden umwandeln
                        If lLineCounter >= sCsvImport.lDataRow Then
                            Dim asTimeString() As String = Nothing
                            asTimeString = asSplitString(0).Split(":"c)
                            ' Turns days:hours:minutes:seconds into total seconds, e.g.
                            ' 1:02:03:04.5 gives 86400 + 7200 + 180 + 4.5 = 93784.5. Values with
                            ' any other number of parts stay as they are.
                            If asTimeString.Count = 4 Then
                                asSplitString(0) = ((Double.Parse(asTimeString(0), CultureInfo.InvariantCulture) * 24 * 3600) + (Double.Parse(asTimeString(1), CultureInfo.InvariantCulture) * 3600) + (Double.Parse(asTimeString(2), CultureInfo.InvariantCulture) * 60) + Double.Parse(asTimeString(3), CultureInfo.InvariantCulture)).ToString(CultureInfo.InvariantCulture)
                            End If
                        End If
                    End If
                End If
                If lLineCounter = sCsvImport.lDateTimeRow Then
                    Try
                        sCsvImport.cRecordDate = DateTime.ParseExact(asSplitString(1), "dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture)
                    Catch ex As Exception

                    End Try
                End If
                If lLineCounter = sCsvImport.lDateRow Then
                    Try
                        sCsvImport.cRecordDate = DateTime.ParseExact(asSplitString(1), "dd.MM.yyyy", CultureInfo.InvariantCulture)
                    Catch ex As Exception

                    End Try
                End If
                If lLineCounter = sCsvImport.lTimeRow Then
                    Try
                        sCsvImport.cRecordDate = sCsvImport.cRecordDate.Add(TimeSpan.ParseExact(asSplitString(1), "hh\:mm\:ss", CultureInfo.InvariantCulture))
                    Catch ex As Exception

                    End Try
                End If
                ' The first data row's first value becomes fStartTime, and each data row's time is
                ' rewritten relative to it. For example, converted values of 12.5 and 13.75 give
                ' 0.0000 and 1.2500, with four decimals in the current culture.
                If lLineCounter = sCsvImport.lDataRow Then
                    sCsvImport.fStartTime = TextToDouble(asSplitString(0))
                End If
                If lLineCounter >= sCsvImport.lDataRow Then
                    asSplitString(0) = String.Format("{0:0.0000}", TextToDouble(asSplitString(0)) - sCsvImport.fStartTime)
                End If

                Dim lDifference As Integer

                ' Adds only the missing columns: with 2 columns and 5 fields, lDifference is 5 - 2
                ' - 1 = 2, and the loop from 0 to 2 adds 3 columns.
                If asSplitString.Count > dtTable.Columns.Count Then
                    lDifference = asSplitString.Count - dtTable.Columns.Count - 1
                    For i As Integer = 0 To lDifference
                        dtTable.Columns.Add(New DataColumn())
                    Next
                End If
                drDataRow = dtTable.NewRow()
                drDataRow.ItemArray = asSplitString

            Else
                'Leerzeilen übernehmen
                drDataRow = dtTable.NewRow
            End If

            dtTable.Rows.Add(drDataRow)
            lLineCounter += 1
        Loop Until lLineCounter = lMaxLineCount
        Finally
            sr.Close()
        End Try

        'No Date/Time from *.csv-file, take FileWriteDateTime
        If sCsvImport.lDateTimeRow = -1 AndAlso sCsvImport.lDateRow = -1 Then
            sCsvImport.cRecordDate = File.GetLastWriteTime(sFileName)
        End If

        Return dtTable
    End Function
End Module
