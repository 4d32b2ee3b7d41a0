' Exports the time window shown in the viewer to one of three formats chosen in a save dialog: a
' CSV text file, a sectioned .rec text file, or a new SQLite .recdb recording. ExportData reads
' the window once from the open connection sDB into the shared table sExportDataSource. A Select
' on the file extension then writes that table out. Virtual series are computed per row through
' GetVirtualSeriesValueForExport while bGetVirtualSeriesByDataTableOrPoints is True. For .recdb
' the main connection sDB is closed while the new file is written and is opened again afterwards,
' or in the Catch if the export fails. On the normal path the table and the flag are reset at the
' end, also when the dialog is cancelled.
Imports C1.Win.C1SuperTooltip
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Drawing.Printing
Imports System.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.ChartData
Imports LightningChartLib.WinForms.Charting.ChartType
Imports WinDashboard

Partial Friend Class frmDBViewer
    Inherits Form

#Region "Declarations"

    ''' <summary>
    ''' lSampleRate is passed on to GetDataSqlString and so controls which rows the export query
    ''' returns. The Finally-like cleanup after the With block runs both after an export and after a
    ''' cancelled dialog.
    ''' </summary>
    Private Sub ExportData(ByVal lSampleRate As Long)
        Try
            ' The DummyForm only serves as the owner window passed to ShowDialog through
            ' CMDialog.LoadiniDialog; see the comment above ShowDialog.
            Dim Dialog As New DummyForm
            Dim sFilter() As String = {".recdb", ".rec", ".csv"}

            Dim Export As New SaveFileDialog
            With Export
                ' The folder and name come from the last export, which is stored back into
                ' sFileDlg further down after a successful dialog.
                .InitialDirectory = sFileDlg(eFileType.Export).sPath
                .FileName = sFileDlg(eFileType.Export).sFileName

                ' The order csv, rec, recdb here fixes the FilterIndex values 1, 2 and 3 chosen
                ' below, so both places must change together.
                .Filter = String.Format("{0} (*.csv)|*.csv|{1} (*.rec)|*.rec|{2} (*.recdb)|*.recdb", sLanguage(2061), sLanguage(40), _
                                      sLanguage(2054))

                'Index: Wie Reihenfolge in .filter wichtig
                Select Case Files.GetFileExtension(.FileName)
                    Case ".csv"
                        .FilterIndex = 1
                    Case ".rec"
                        .FilterIndex = 2
                    Case Else
                        .FilterIndex = 3
                End Select

                ' DefaultExt is used when the typed name has no extension. The format is still
                ' chosen later only from the extension of the final FileName.
                .DefaultExt = "csv"
                .Title = sLanguage(2053)
                .CheckPathExists = True
                .CheckFileExists = False
                ' CheckFileExists is False so a new file name can be entered. No overwrite prompt
                ' is shown by the dialog itself.
                .OverwritePrompt = False

                ' The FileOk event runs Filehandler before the dialog closes and can still act on
                ' the chosen name.
                AddHandler .FileOk, AddressOf Filehandler

                'Wichtig: Dialog.Handle muss gesetzt werden, da sonst immer eine Messagebox mit Datei existiert schon angezeigt wird
                Dim Result As DialogResult = .ShowDialog(CMDialog.LoadiniDialog(Dialog, .Title))
                ' The dialog settings are saved whether the user confirmed or cancelled.
                CMDialog.SaveiniDialog(Dialog)
                If (Result = DialogResult.OK) Then
                    ' The wait cursor stays until one of the explicit resets to Cursors.Default at
                    ' the end of the method or in the Catch.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    Dim sStringBuilder As New StringBuilder
                    Dim sTotalTimeString As String
                    Dim lCounter As Integer
                    Dim i As Integer
                    Dim fTime As Double

                    'Datei prüfen, ob sie von einem anderen Programm geöffnet ist 
                    Dim bFileLocked As Boolean
                    ' The lock check only applies to the two text formats, which write to an
                    ' existing path with a StreamWriter.
                    If Files.GetFileExtension(.FileName) = ".recdb" Then
                        'Bei db wird immer neue Datei erstellt, dies überlassen wir SQlite
                        bFileLocked = False
                    Else
                        bFileLocked = Files.CheckFileLocked(.FileName)
                    End If

                    If bFileLocked Then
                        NORROLIXMsgBox(sLanguage(1074).Replace("xxx", .FileName), MsgBoxStyle.Exclamation, sLanguage(20), -1)
                    Else
                        ' The chosen path and name are remembered before exporting. The
                        ' StreamWriters below and the read-only check in the Catch use these
                        ' stored values.
                        sFileDlg(eFileType.Export).sPath = Files.GetPath(.FileName)
                        sFileDlg(eFileType.Export).sFileName = Files.GetFilename(.FileName)

                        'Datasource löschen und neu füllen für Export
                        bGetVirtualSeriesByDataTableOrPoints = True   'Parameter für GetVirtualSeriesValue setzen

                        'Datasource löschen
                        sExportDataSource.Clear()

                        'Daten für Export holen indem die Werte ohne zu Berechnen abgegriffen werden
                        Dim sSelect As String = "TimeStamp,RealDate"
                        'alle Parameter auslesen
                        For i = 0 To lParamsCount - 1
                            ' Only parameters that IsSeriesNeeded reports are fetched. Every
                            ' Parameter<ID> column read further down must be among them, or the
                            ' row lookup fails.
                            If IsSeriesNeeded(i) Then
                                sSelect &= ",Parameter" & sGraph(i).lID.ToString
                            End If
                        Next
                        'ausführen des Statements
                        Using SqliteCmd As SQLiteCommand = sDB.CreateCommand
                            ' The generated SQL is expected to select "*". Replace swaps every "*"
                            ' for the column list. The window is converted by dividing by
                            ' fTimeBaseFactor; for example fDisplayStart 5000, fTimeBase 2000 and
                            ' a factor of 1000 query 5 to 7.
                            SqliteCmd.CommandText = Replace(GetDataSqlString(lRecordIndex, fDisplayStart / fTimeBaseFactor, (fDisplayStart + fTimeBase) / fTimeBaseFactor, CInt(lSampleRate), False, "", 0), "*", sSelect)

                            Using sqladapter As New SQLiteDataAdapter()
                                sqladapter.SelectCommand = SqliteCmd
                                ' Fill loads the rows into the shared sExportDataSource, which
                                ' GetVirtualSeriesValueForExport reads by row index lCounter while
                                ' the flag above is set.
                                sqladapter.Fill(sExportDataSource)
                            End Using
                        End Using

                        'Short Gap Correction
                        Dim lShortGap As Double
                        ' The first row's TimeStamp becomes the zero point for both text formats.
                        ' For example, rows at 12.5 and 13.75 are written as 0.000 and 1.250. An
                        ' empty result has no Rows(0), so the exception ends in the Catch.
                        If Not IsDBNull(sExportDataSource.Rows(0)("TimeStamp")) Then
                            ' lShortGap is not used for .recdb, which stores the unshifted
                            ' timestamps.
                            lShortGap = CDbl(sExportDataSource.Rows(0)("TimeStamp"))
                        Else
                            lShortGap = 0
                        End If

                        'Verschiedene Dateiformate => extra Schleife mit ganzen Code
                        Select Case Files.GetFileExtension(.FileName)
                            Case ".csv"
                                '---------------------ColumnTitle Daten--------------------------------
                                Dim sColumName As String = "Time;Date"
                                ' The trailing ";" leaves the Date column's unit cell empty. Each
                                ' visible series then adds ";" plus "[unit]" only when a unit
                                ' exists, e.g. "[s];;[V];".
                                Dim sColumUnit As String = "[s];"

                                For i = 0 To lParamsCount - 1
                                    If sGraph(i).bVisible Then
                                        ' A header cell joins number and name with a space, e.g.
                                        ' "3 Speed". Column order follows sGraph index order, as
                                        ' in the data rows below.
                                        sColumName &= ";" & sGraph(i).lNumber & " " & sGraph(i).sName
                                        sColumUnit &= ";"
                                        If sGraph(i).sUnit <> "" Then
                                            sColumUnit &= "[" & sGraph(i).sUnit & "]"
                                        End If
                                    End If
                                Next

                                sStringBuilder.AppendLine(sColumName)
                                sStringBuilder.AppendLine(sColumUnit)

                                '----------------------------------------------------------------------
                                For lCounter = 0 To sExportDataSource.Rows.Count - 1
                                    'only valid Data is written out
                                    If Not IsDBNull(sExportDataSource.Rows(lCounter)("TimeStamp")) Then
                                        ' Rows without a TimeStamp were skipped above. The time is
                                        ' shifted by lShortGap and formatted with three decimals
                                        ' in the current culture.
                                        fTime = CType(sExportDataSource.Rows(lCounter)("TimeStamp") - lShortGap, Double)
                                        sTotalTimeString = fTime.ToString("0.000")

                                        ' RealDate holds an OLE Automation date. It is written
                                        ' with the current culture's short date and long time
                                        ' patterns, followed by the decimal separator and
                                        ' milliseconds.
                                        sTotalTimeString &= ";" & DateTime.FromOADate(CType(sExportDataSource.Rows(lCounter)("RealDate"), Double)).ToString(CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & _
                                                            CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern & _
                                                            String.Format("{0}fff", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
                                        'alle anderen Reihen eintragen
                                        For i = 0 To lParamsCount - 1
                                            If sGraph(i).bVisible Then
                                                If sGraph(i).bIsVirtualSeries Then
                                                    ' Virtual series have no column in the query and are
                                                    ' computed from the fetched row with the same index.
                                                    sTotalTimeString &= ";" & GetVirtualSeriesValueForExport(i, lCounter)
                                                Else
                                                    ' The raw cell value is appended with default string
                                                    ' conversion, so number formatting follows the
                                                    ' current culture.
                                                    sTotalTimeString &= ";" & sExportDataSource.Rows(lCounter)("Parameter" & sGraph(i).lID.ToString)
                                                End If
                                            End If
                                        Next

                                        sStringBuilder.AppendLine(sTotalTimeString)
                                    End If
                                Next

                                ' The CSV file is always overwritten (append = False) and is
                                ' written in the system's default ANSI encoding.
                                Using sWriter As New StreamWriter(sFileDlg(eFileType.Export).sPath & sFileDlg(eFileType.Export).sFileName, False, Encoding.Default)
                                    ' WriteLine of the builder writes its text plus one more line
                                    ' break after the last data line.
                                    sWriter.WriteLine(sStringBuilder)
                                End Using

                            Case ".rec"
                                sStringBuilder.AppendLine("[RecordingTime]")
                                ' The recording start is the RealDate of the first fetched row,
                                ' written between # markers, e.g. "#2020-01-31#, #14:05 : 09#" for
                                ' that instant.
                                sStringBuilder.AppendLine(DateTime.FromOADate(CType(sExportDataSource.Rows(0)("RealDate"), Double)).ToString("#yyyy-MM-dd#, #HH:mm : ss#"))
                                sStringBuilder.AppendLine("[Comment]")
                                sStringBuilder.AppendLine(sRecordInfo(lRecordIndex).sComment)

                                sStringBuilder.AppendLine("[Parameter]")
                                For i = 0 To lParamsCount - 1
                                    If sGraph(i).bVisible Then
                                        ' One line per visible series in the order number, "name",
                                        ' "unit", graph min, graph max, parameter min, parameter
                                        ' max, "format". Text fields are quoted, and numbers use
                                        ' current-culture conversion.
                                        sTotalTimeString = sGraph(i).lNumber & " ,""" & (sGraph(i).sName & """")
                                        sTotalTimeString &= ",""" & (sGraph(i).sUnit & """")
                                        sTotalTimeString &= "," & sGraph(i).fGraphMin & "," & sGraph(i).fGraphMax & "," & sGraph(i).fParMin & "," & sGraph(i).fParMax & ",""" & sGraph(i).sFormat & """"

                                        sStringBuilder.AppendLine(sTotalTimeString)
                                    End If
                                Next

                                sStringBuilder.AppendLine("[Data]")
                                For lCounter = 0 To sExportDataSource.Rows.Count - 1
                                    'only valid Data is written out
                                    If Not IsDBNull(sExportDataSource.Rows(lCounter)("TimeStamp")) Then
                                        ' Data rows use the same shifted time as the CSV but
                                        ' separate the values with tabs and have no date column.
                                        fTime = CType(sExportDataSource.Rows(lCounter)("TimeStamp") - lShortGap, Double)
                                        sTotalTimeString = fTime.ToString("0.000")
                                        For i = 0 To lParamsCount - 1
                                            If sGraph(i).bVisible Then
                                                If sGraph(i).bIsVirtualSeries Then
                                                    sTotalTimeString &= vbTab & GetVirtualSeriesValueForExport(i, lCounter)
                                                Else
                                                    sTotalTimeString &= vbTab & sExportDataSource.Rows(lCounter)("Parameter" & sGraph(i).lID.ToString)
                                                End If
                                            End If
                                        Next

                                        sStringBuilder.AppendLine(sTotalTimeString)
                                    End If
                                Next

                                sStringBuilder.AppendLine("[TotalTime]")
                                ' fTime still holds the shifted time of the last valid data row,
                                ' so TotalTime is the span from the first row. If no row had a
                                ' TimeStamp it remains 0.
                                sStringBuilder.AppendLine(fTime.ToString("0.000"))
                                sStringBuilder.AppendLine()

                                ' The append flag is True here, so an existing .rec file at this
                                ' path keeps its content and the new sections are added at its
                                ' end.
                                Using sWriter As New StreamWriter(sFileDlg(eFileType.Export).sPath & sFileDlg(eFileType.Export).sFileName, True, Encoding.Default)
                                    sWriter.WriteLine(sStringBuilder)
                                End Using

                            Case ".recdb"
                                Dim lNewRecordIndex As Integer
                                Dim sRecDB As SQLiteConnection = Nothing

                                ' UpdateDBValues runs while sDB is still open, before the
                                ' connection is closed below.
                                UpdateDBValues(True, False)
                                ' sDB is closed here and opened again from sRecorderFileName at
                                ' the end of this branch, or in the Catch when the export fails.
                                sDB.Close()
                                sDB = Nothing

                                ' This call supplies the new recording's connection sRecDB and the
                                ' record index lNewRecordIndex. Every table name below is built
                                ' from that index.
                                Call CreateRecDBTableRecordParams(.FileName, lNewRecordIndex, sRecDB, True)

                                ' All inserts until Commit run in one transaction, so either the
                                ' whole recording is stored or nothing is.
                                Using sTransaction As SQLiteTransaction = sRecDB.BeginTransaction
                                    Using sCommand As SQLiteCommand = sRecDB.CreateCommand
                                        Dim sWhereAddOn As String = ""
                                        Dim sInsertString As String = ""
                                        Dim sValuesString As String = ""

                                        'Hier wird die Gesamtlänge bestimmt
                                        Dim fTotalTime As Double = CType(sExportDataSource.Rows(sExportDataSource.Rows.Count() - 1)("TimeStamp") - sExportDataSource.Rows(0)("TimeStamp"), Double)

                                        'Params Tabelle füllen wenn sichtbar oder runtime change dabei
                                        sCommand.Transaction = sTransaction

                                        ' The total time comes from the raw TimeStamps of the last
                                        ' and first rows, for example 70.25 − 10.0 = 60.25. It is
                                        ' stored as the invariant string "60.25" after rounding to
                                        ' three decimals.
                                        sCommand.CommandText = String.Format("INSERT INTO {0} (RecordingTime, TotalTime, Comment, SoftwareVersion, System, ParFile) Values(@rt, @tt, @cmt, @sw, @sys, @par);", DatabaseTable.RecordInfo)
                                        sCommand.Parameters.AddWithValue("@rt", GetInvariantTimeString(DateTime.FromOADate(CType(sExportDataSource.Rows(0)("RealDate"), Double))))
                                        sCommand.Parameters.AddWithValue("@tt", Math.Round(fTotalTime, 3).ToString(CultureInfo.InvariantCulture))
                                        sCommand.Parameters.AddWithValue("@cmt", sRecordInfo(lRecordIndex).sComment)
                                        'Versionsdaten
                                        sCommand.Parameters.AddWithValue("@sw", sRecordInfo(lRecordIndex).sSoftwareVersionName)
                                        sCommand.Parameters.AddWithValue("@sys", sRecordInfo(lRecordIndex).sSystemName)
                                        sCommand.Parameters.AddWithValue("@par", sRecordInfo(lRecordIndex).sParFile)

                                        sCommand.ExecuteNonQuery()

                                        'Parameter eintragen, wenn sichtbar oder von einer sichtbaren virtuellen Reihe verwendet
                                        For i = 0 To lParamsCount - 1
                                            Dim bAddSeries As Boolean
                                            Dim j As Integer
                                            With sGraph(i)
                                                ' A parameter is stored if it is visible. A hidden
                                                ' one is stored only if at least one series in its
                                                ' lListOfVirtualSeries, by sGraph index, is visible,
                                                ' so a visible formula can still refer to it.
                                                If .bVisible Then
                                                    bAddSeries = True
                                                Else
                                                    bAddSeries = False
                                                    'check if param is used by Virtual series. In this case it has to be added
                                                    If .bUsedByVirtualSeries Then
                                                        For Each j In .lListOfVirtualSeries
                                                            If sGraph(j).bVisible Then
                                                                bAddSeries = True
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                End If

                                                If bAddSeries Then
                                                    Dim dicParamValues As New Dictionary(Of String, Object)
                                                    dicParamValues.Add("@ParNumber", .lNumber)
                                                    dicParamValues.Add("@ParName", .sName)
                                                    dicParamValues.Add("@Unit", .sUnit)
                                                    dicParamValues.Add("@ParMin", .fParMin)
                                                    dicParamValues.Add("@ParMax", .fParMax)
                                                    dicParamValues.Add("@GraphMin", .fGraphMin)
                                                    dicParamValues.Add("@GraphMax", .fGraphMax)
                                                    dicParamValues.Add("@Format", .sFormat)
                                                    dicParamValues.Add("@Visible", .bVisible)
                                                    ' Every stored parameter is marked selected. Visible
                                                    ' and Inverted copy the viewer's current state.
                                                    dicParamValues.Add("@Selected", 1)
                                                    dicParamValues.Add("@Inverted", .bSeriesInverted)
                                                    ' The formula of a virtual series is stored here.
                                                    ' Its values are not written as data columns.
                                                    dicParamValues.Add("@SeriesFormula", .sEvalFormula)

                                                    InsertInTable(DatabaseTable.RecordParams & lNewRecordIndex.ToString, dicParamValues, sRecDB)
                                                End If
                                            End With
                                        Next

                                        ' The INSERT text is built once and reused for every row.
                                        ' Only the parameter values change per row.
                                        sInsertString = String.Format("INSERT INTO {0} (TimeStamp, RealDate, ", DatabaseTable.RecordData & lNewRecordIndex.ToString)
                                        sValuesString = "Values(@ts, @rd, "

                                        For i = 0 To lParamsCount - 1
                                            With sGraph(i)
                                                ' Only visible, non-virtual series get a data
                                                ' column. For IDs 3 and 7 the result is "...
                                                ' Parameter3,Parameter7) Values(@ts, @rd,
                                                ' @p3,@p7);".
                                                If .bVisible AndAlso Not .bIsVirtualSeries Then
                                                    sWhereAddOn &= "'Parameter" & .lID.ToString & "' Real,"
                                                    sInsertString &= "Parameter" & .lID.ToString & ","
                                                    sValuesString &= "@p" & .lID.ToString & ","
                                                End If
                                            End With
                                        Next

                                        ' The three trims remove the trailing commas. They need at
                                        ' least one visible non-virtual series; with none,
                                        ' Substring(0, -1) throws and the Catch handles it.
                                        sWhereAddOn = sWhereAddOn.Substring(0, sWhereAddOn.Length - 1)
                                        sInsertString = sInsertString.Substring(0, sInsertString.Length - 1)
                                        sValuesString = sValuesString.Substring(0, sValuesString.Length - 1)

                                        sInsertString &= ") " & sValuesString & ");"

                                        ' The data table is created inside the same transaction,
                                        ' with the column definitions collected in sWhereAddOn,
                                        ' e.g. "'Parameter3' Real,'Parameter7' Real".
                                        sCommand.CommandText = String.Format("CREATE TABLE '{0}{1}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, 'TimeStamp' REAL, 'RealDate' REAL,", DatabaseTable.RecordData, lNewRecordIndex) & sWhereAddOn.ToString & ")"
                                        sCommand.ExecuteNonQuery()

                                        'Data
                                        For lCounter = 0 To sExportDataSource.Rows.Count - 1
                                            'Now add cur record
                                            sCommand.CommandText = sInsertString
                                            ' TimeStamp is stored unshifted, rounded to three
                                            ' decimals, as an invariant-culture string.
                                            sCommand.Parameters.AddWithValue("@ts", Math.Round(CDbl(sExportDataSource.Rows(lCounter)("TimeStamp")), 3).ToString(CultureInfo.InvariantCulture))
                                            sCommand.Parameters.AddWithValue("@rd", CType(sExportDataSource.Rows(lCounter)("RealDate"), Double))

                                            For i = 0 To lParamsCount - 1
                                                With sGraph(i)
                                                    If .bVisible AndAlso Not .bIsVirtualSeries Then
                                                        ' Each value is converted with CDbl, so every
                                                        ' exported row needs a numeric value in each visible
                                                        ' non-virtual column.
                                                        sCommand.Parameters.AddWithValue("@p" & .lID.ToString, CDbl(sExportDataSource.Rows(lCounter)("Parameter" & .lID.ToString)))
                                                    End If
                                                End With
                                            Next

                                            sCommand.ExecuteNonQuery()
                                        Next

                                        'neue Annotations speichern
                                        If lnChartMain.ViewXY.Annotations.Count > 1 Then    'erste Annotation ist Cursor
                                            'Tabelle löschen
                                            Call CreateTableAnnotations(lNewRecordIndex, sRecDB)
                                            'Annotations speichern
                                            For i = 1 To lnChartMain.ViewXY.Annotations.Count - 1   'erste Annotation ist Cursor
                                                ' Index 0 is skipped because the first annotation is
                                                ' the cursor. The loop starts at 1.
                                                With lnChartMain.ViewXY.Annotations(i)
                                                    ' AssignYAxisIndex is used directly as an sGraph
                                                    ' index, so an annotation is only kept when the
                                                    ' series of its axis is visible.
                                                    If sGraph(.AssignYAxisIndex).bVisible Then
                                                        ' Only annotations whose X target lies within the
                                                        ' current range of the first X axis are copied. That
                                                        ' range matches the exported time window.
                                                        If .TargetAxisValues.X >= lnChartMain.ViewXY.XAxes(0).Minimum AndAlso .TargetAxisValues.X <= lnChartMain.ViewXY.XAxes(0).Maximum Then
                                                            Call UpdateAnnotation(i, lNewRecordIndex, sRecDB, 0)
                                                        End If
                                                    End If
                                                End With
                                            Next
                                        End If

                                        ' Commit happens before CreateRecDBIndex, so the index is
                                        ' built outside the transaction on data that is already
                                        ' stored.
                                        sTransaction.Commit()

                                        CreateRecDBIndex(lNewRecordIndex, sRecDB)
                                    End Using    'sCommand
                                End Using    'sTransaction
                                ' The new file's connection is closed before the main recording is
                                ' opened again, and the main one is reopened only after that.
                                sRecDB.Close()
                                sRecDB = Nothing

                                'Original DB wieder öffnen, die wir geschlossen haben für Converter (unmanagend wurde noch zugriff auf Datei gegeben)
                                sDB = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sRecorderFileName, "\", "/")))
                                ' Backslashes are replaced by forward slashes in the data source
                                ' path, as when the recording is opened elsewhere.
                                sDB.Open()
                        End Select
                    End If
                End If
            End With

            ' This cleanup runs after every path through the With block, including a cancelled
            ' dialog or a locked file.
            sExportDataSource.Clear()
            bGetVirtualSeriesByDataTableOrPoints = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' The Catch resets the cursor here. The export table and the virtual-series flag are
            ' not reset on this path.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' A failed .recdb export has closed the original DB; it is opened again as on success.
            If sDB Is Nothing Then
                ' sDB is Nothing only when a .recdb export failed between closing and reopening
                ' it. Otherwise the open connection is left as it is.
                sDB = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sRecorderFileName, "\", "/")))
                sDB.Open()
            End If
            ' A read-only error while writing a .recdb file gets a localized message. The file
            ' name checked is the one stored from the dialog before the export started.
            If Files.GetFileExtension(sFileDlg(eFileType.Export).sFileName) = ".recdb" AndAlso TypeOf ex Is SQLiteException AndAlso CType(ex, SQLiteException).ResultCode = SQLiteErrorCode.ReadOnly Then
                'something wrong on write to Datafile => File readonly
                Call NORROLIXMsgBox(sLanguage(2387), MsgBoxStyle.Exclamation, sLanguage(2054), -1)
            Else
                ' Any other failure is shown as the full exception text, including its stack
                ' trace.
                MessageBox.Show(ex.ToString)
            End If
        End Try
    End Sub
#End Region
End Class
