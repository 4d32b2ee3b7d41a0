' Copies the part of a record shown in the chart into a new record, switches the X axis between
' real date and time stamp, shows the display range and sizes the comment box scrollbars.
' CopyCurve works inside one transaction on sDB. It builds the new data table from the non-virtual
' series, copies the rows between the display start and end, rebases their IDs and time stamps,
' adds a RecordInfo row, drops columns of hidden curves, copies visible annotations, then loads
' the copy. The axis switch saves the current view in the units being left, flips
' bRealDateOrTimeBase and reloads the curves.
Option Explicit On
Option Infer Off

Imports System.Data.SQLite
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Runtime.InteropServices

Imports C1.Win.Calendar
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid

Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY

Imports ScintillaNET

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Datenbank -------------------------------------------------------------------------------

    'Globale Grafikdefinition ----------------------------------------------------------------

#End Region

#Region "Event Handler"

#Region "Curve Properties"

#Region "Copy"

    ''' <summary>
    ''' bNewOrOldDataBase True writes the copy into the recorder file through a second connection
    ''' and an attached alias, False writes it into sDB itself. Rows are picked by ID range from the
    ''' current record (sRecordInfo(lRecordIndex)), so the source table must be stored in ascending
    ''' time order.
    ''' </summary>
    Private Sub CopyCurve(bNewOrOldDataBase As Boolean)
        Dim lCopiedRecord As Integer
        Dim i As Integer

        Dim sRealDateOrTimeStamp As String 'Abhängig von Löschmethode Zeitformat oder Deltazeit
        Dim sFromDB As String

        Dim fTempFirstRealDate As Double
        Dim fTempLastRealDate As Double

        Dim lFirstID As Integer
        Dim lLastID As Integer

        Dim bCurveVisible As Boolean

        Dim myRecDBCon As SQLiteConnection
        Dim sRecDBParams As String

        Try
            myRecDBCon = Nothing
            sRecDBParams = ""

            ' With no open database the method does nothing and shows no message.
            If sDB Is Nothing = False Then
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                UpdateDBValues(True, False)

                ' Every statement below runs in this transaction, so if an exception leaves the
                ' Using block before Commit, disposing the transaction rolls all of them back.
                Using sqtTransaction As SQLiteTransaction = sDB.BeginTransaction

                    Using sqSQLCmd As SQLiteCommand = sDB.CreateCommand

                        sqSQLCmd.Transaction = sqtTransaction

                        ' The "db1." prefix points the write statements at the attached recorder
                        ' file, while the unprefixed source tables are read from sDB's main
                        ' database.
                        If bNewOrOldDataBase Then
                            sFromDB = "db1" & "."
                        Else
                            sFromDB = ""
                        End If

                        ' Only non-virtual series get a column. For example, series with lID 3 and
                        ' 7 give "'Parameter3' Real,'Parameter7' Real," before the trailing comma
                        ' is cut.
                        For i = 0 To lParamsCount - 1
                            With sGraph(i)
                                If .bIsVirtualSeries = False Then
                                    sRecDBParams = sRecDBParams & "'Parameter" & .lID.ToString & "' Real,"
                                End If
                            End With
                        Next

                        ' If every series is virtual the string is empty, Substring gets length -1
                        ' and throws, and the Catch below shows the error.
                        sRecDBParams = sRecDBParams.Substring(0, sRecDBParams.Length - 1)
                        If bWithEvents Then
                            sRecDBParams &= ",'EventInfo' TEXT"
                        End If

                        ' The code relies on CreateRecDBTableRecordParams leaving lCopiedRecord
                        ' and myRecDBCon as the table number and open connection used on the next
                        ' lines.
                        If bNewOrOldDataBase Then
                            ''ParDB erstellen, falls noch nicht vorhanden ---------------------------------------
                            CreateRecDBTableRecordParams(sRecorderFileName, lCopiedRecord, myRecDBCon, True)
                            ' '-------------------------------------------------------------------------------------
                            Using myCommand1 As SQLiteCommand = myRecDBCon.CreateCommand()
                                myCommand1.CommandText = String.Format("CREATE TABLE '{0}{1}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, 'TimeStamp' REAL, 'RealDate' REAL,", DatabaseTable.RecordData, lCopiedRecord) & sRecDBParams.ToString & ")"
                                myCommand1.ExecuteNonQuery()
                            End Using
                            'Annotations Tabelle erstellen Tabellename: Recorddata_ID
                            If lnChartMain.ViewXY.Annotations.Count > 1 Then
                                CreateTableAnnotations(lCopiedRecord, myRecDBCon)
                            End If
                            myRecDBCon.Close()
                            myRecDBCon = Nothing
                            ' The separate connection is closed first, then the same file is
                            ' attached to sDB as db1 so that single INSERT…SELECT statements can
                            ' copy across both files. Backslashes are turned into forward slashes
                            ' for the path.
                            sqSQLCmd.CommandText = ("attach database  """ & Replace(sRecorderFileName, "\", "/") & """" & " as db1")
                            sqSQLCmd.ExecuteNonQuery()
                        Else
                            ''ParDB erstellen, falls noch nicht vorhanden ---------------------------------------
                            CreateRecDBTableRecordParams(sRecorderFileName, lCopiedRecord, sDB, True)
                            ' '-------------------------------------------------------------------------------------
                            'Annotations Tabelle erstellen Tabellename: Recorddata_ID
                            If lnChartMain.ViewXY.Annotations.Count > 1 Then
                                CreateTableAnnotations(lCopiedRecord, sDB)
                            End If
                            sqSQLCmd.CommandText = (String.Format("CREATE TABLE '{0}{1}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, 'TimeStamp' REAL, 'RealDate' REAL,", DatabaseTable.RecordData, lCopiedRecord)) & sRecDBParams & ")"
                            sqSQLCmd.ExecuteNonQuery()
                        End If

                        ' Copies every parameter definition of the source record, and the loop
                        ' further down deletes the hidden ones again.
                        sqSQLCmd.CommandText = "INSERT INTO " & sFromDB & DatabaseTable.RecordParams & lCopiedRecord.ToString _
                            & String.Format(" Select * FROM {0}", DatabaseTable.RecordParams & sRecordInfo(lRecordIndex).lID.ToString)

                        sqSQLCmd.ExecuteNonQuery()

                        ''Find lFirstID of Record Entries ''-----------------------------------------------------
                        If bRealDateOrTimeBase Then
                            sRealDateOrTimeStamp = "RealDate"
                        Else
                            sRealDateOrTimeStamp = "TimeStamp"
                        End If

                        ' The time column matches the active X axis mode. With no ORDER BY, LIMIT
                        ' 1 returns the first match in table order. For example, with
                        ' fDisplayStart 120 and fTimeBaseFactor 1, this is the first row whose
                        ' TimeStamp is at least 120.
                        sqSQLCmd.CommandText = String.Format("select ID FROM {0}", DatabaseTable.RecordData & sRecordInfo(lRecordIndex).lID.ToString) & " WHERE " _
                            & sRealDateOrTimeStamp & " >= " & (fDisplayStart / fTimeBaseFactor).ToString(CultureInfo.InvariantCulture) & " LIMIT 1" '1:160 Access Time Optimized

                        ' If no row reaches the display start, ExecuteScalar returns Nothing and
                        ' CInt turns it into 0, so the range starts before the first ID.
                        lFirstID = CInt(sqSQLCmd.ExecuteScalar)
                        ''Find lLastID of Record Entries ''------------------------------------------------------
                        sqSQLCmd.CommandText = String.Format("select ID FROM {0}", DatabaseTable.RecordData & sRecordInfo(lRecordIndex).lID.ToString) & " WHERE " _
                            & sRealDateOrTimeStamp & " >= " & ((fDisplayStart + fTimeBase) / fTimeBaseFactor).ToString(CultureInfo.InvariantCulture) & " LIMIT 1"

                        ' The end is the first row at or after fDisplayStart + fTimeBase. When the
                        ' view reaches past the data there is none, and the fallback takes MAX(ID)
                        ' so the copy runs to the last row.
                        Dim oLastID As Object = sqSQLCmd.ExecuteScalar
                        If oLastID Is Nothing OrElse IsDBNull(oLastID) Then
                            sqSQLCmd.CommandText = String.Format("select MAX(ID) FROM {0}", DatabaseTable.RecordData & sRecordInfo(lRecordIndex).lID.ToString)
                            oLastID = sqSQLCmd.ExecuteScalar
                        End If
                        lLastID = CInt(oLastID)
                        ''-----------------------------------------------------------------------------------

                        sqSQLCmd.CommandText = "INSERT INTO " & sFromDB & DatabaseTable.RecordData & lCopiedRecord.ToString _
                            & String.Format(" Select * FROM {0}", DatabaseTable.RecordData & sRecordInfo(lRecordIndex).lID.ToString) & " WHERE ID BETWEEN " _
                            & lFirstID.ToString & " And " & lLastID.ToString

                        ' BETWEEN includes both ends, so the row at or after the display end is
                        ' copied too. The row count is lLastID - lFirstID + 1, and the
                        ' counter reset and the TotalTime lookup rely on that count.
                        sqSQLCmd.ExecuteNonQuery()

                        ' The uncorrelated subqueries read the first copied row once, so all rows
                        ' shift by the same amount. For example, IDs 501..800 with TimeStamps from
                        ' 120.5 become IDs 1..300 with TimeStamps from 0.
                        sqSQLCmd.CommandText = "UPDATE " & sFromDB & DatabaseTable.RecordData & lCopiedRecord.ToString & String.Format(" Set TimeStamp = TimeStamp - (Select TimeStamp FROM {0}", sFromDB & DatabaseTable.RecordData) _
                            & lCopiedRecord.ToString & " LIMIT 1), " _
                            & String.Format("ID        = ID + 1    - (Select ID        FROM {0}", sFromDB & DatabaseTable.RecordData) _
                            & lCopiedRecord.ToString & " LIMIT 1);" '' Select Set Offset = First => start ID = 1 TimeStamp = 0

                        sqSQLCmd.ExecuteNonQuery()

                        'Autoincrement Reset
                        sqSQLCmd.CommandText = "UPDATE " & sFromDB & String.Format("sqlite_sequence Set seq=") & (lLastID - lFirstID + 1).ToString _
                            & String.Format(" WHERE name='{0}", DatabaseTable.RecordData) & lCopiedRecord.ToString & "'"

                        ' The sequence is set to the row count, for example 300, so the next
                        ' AUTOINCREMENT insert gets ID 301 instead of continuing after the
                        ' source's old IDs.
                        sqSQLCmd.ExecuteNonQuery()

                        'Zeitbereich für Record-Info ermitteln --------------------------------------------------
                        sqSQLCmd.CommandText = String.Format("SELECT RealDate FROM {0}", sFromDB & DatabaseTable.RecordData) & lCopiedRecord.ToString & " WHERE ID=1"
                        ' RealDate is not rebased, so row 1 keeps the absolute OLE date of the
                        ' copy's start, which becomes RecordingTime.
                        fTempFirstRealDate = CDbl(sqSQLCmd.ExecuteScalar)

                        sqSQLCmd.CommandText = String.Format("SELECT TimeStamp FROM {0}", sFromDB & DatabaseTable.RecordData) & lCopiedRecord.ToString & " WHERE ID=" & (lLastID - lFirstID + 1).ToString
                        ' After the rebasing, the last row's TimeStamp is the time elapsed since
                        ' the first row. It is stored as TotalTime, for example 60.2 for a 60 s
                        ' view whose end row lies 0.2 s past the display end.
                        fTempLastRealDate = CDbl(sqSQLCmd.ExecuteScalar)
                        'Zeitbereich für Record-Info ermitteln --------------------------------------------------

                        sqSQLCmd.CommandText = String.Format("INSERT INTO {0}{1} (RecordingTime, TotalTime, Comment, SoftwareVersion, System, ParFile) Values(@rt, @tt, @cmt, @sw, @sys, @par);", sFromDB, DatabaseTable.RecordInfo)
                        sqSQLCmd.Parameters.AddWithValue("@rt", GetInvariantTimeString(Date.FromOADate(fTempFirstRealDate)))
                        sqSQLCmd.Parameters.AddWithValue("@tt", Math.Round(fTempLastRealDate, 3).ToString(CultureInfo.InvariantCulture))
                        sqSQLCmd.Parameters.AddWithValue("@cmt", sRecordInfo(lRecordIndex).sComment)
                        sqSQLCmd.Parameters.AddWithValue("@sw", sRecordInfo(lRecordIndex).sSoftwareVersionName)
                        sqSQLCmd.Parameters.AddWithValue("@sys", sRecordInfo(lRecordIndex).sSystemName)
                        sqSQLCmd.Parameters.AddWithValue("@par", sRecordInfo(lRecordIndex).sParFile)
                        sqSQLCmd.ExecuteNonQuery()

                        Dim j As Integer

                        ' A hidden curve is still kept when any virtual series built from it is
                        ' visible, since that series needs its column.
                        For i = 0 To lParamsCount - 1

                            With sGraph(i)
                                If .bVisible Then
                                    bCurveVisible = True
                                Else
                                    bCurveVisible = False
                                    If .bUsedByVirtualSeries Then
                                        ' lListOfVirtualSeries holds sGraph indexes of the virtual
                                        ' series that use this curve.
                                        For Each j In .lListOfVirtualSeries
                                            If sGraph(j).bVisible Then
                                                bCurveVisible = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Virtual series have no column to drop but still lose their
                                ' parameter row in the copy.
                                If bCurveVisible = False Then
                                    If .bIsVirtualSeries = False Then

                                        sqSQLCmd.CommandText = "ALTER TABLE " & sFromDB & DatabaseTable.RecordData & lCopiedRecord.ToString & " DROP COLUMN Parameter" & .lID.ToString
                                        sqSQLCmd.ExecuteNonQuery()
                                    End If

                                    sqSQLCmd.CommandText = "DELETE FROM " & sFromDB & DatabaseTable.RecordParams & lCopiedRecord.ToString & " WHERE ID=" & .lID.ToString
                                    sqSQLCmd.ExecuteNonQuery()

                                    ' The EventInfo column goes together with the hidden series
                                    ' whose lNumber is 0 and name is "Event", and only when events
                                    ' are recorded.
                                    If bWithEvents And .lNumber = 0 And .sName = "Event" Then

                                        sqSQLCmd.CommandText = "ALTER TABLE " & sFromDB & DatabaseTable.RecordData & lCopiedRecord.ToString & " DROP COLUMN EventInfo"
                                        sqSQLCmd.ExecuteNonQuery()
                                    End If
                                End If
                            End With
                        Next


                        'Annotations kopieren
                        Dim Annotation As AnnotationXY
                        ' Index 0 is skipped, which matches the Count > 1 check before the
                        ' annotations table is created. Only annotations whose X lies within the
                        ' current X axis limits and whose curve is visible are copied.
                        For i = 1 To lnChartMain.ViewXY.Annotations.Count - 1
                            Annotation = lnChartMain.ViewXY.Annotations(i)
                            If sGraph(Annotation.AssignYAxisIndex).bVisible Then 'Kopieren nur für sicht. Kurven
                                If Annotation.TargetAxisValues.X >= lnChartMain.ViewXY.XAxes(0).Minimum AndAlso Annotation.TargetAxisValues.X <= lnChartMain.ViewXY.XAxes(0).Maximum Then
                                    UpdateAnnotation(i, lCopiedRecord, sDB, 0)
                                End If
                            End If
                            Annotation = Nothing
                        Next
                        ' The recorder file is detached and indexed only after the commit, so it
                        ' runs outside the transaction.
                        sqtTransaction.Commit()

                        ' The new connection indexes the copied table directly in the recorder
                        ' file, and it is disposed before the copy is loaded.
                        If bNewOrOldDataBase Then

                            myRecDBCon = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sRecorderFileName, "\", "/")))
                            myRecDBCon.Open()
                            sqSQLCmd.CommandText = String.Format("detach {0}", sFromDB.Replace(".", ""))
                            sqSQLCmd.ExecuteNonQuery()

                            CreateRecDBIndex(lCopiedRecord, myRecDBCon)
                            myRecDBCon.Close()
                            myRecDBCon.Dispose()
                            myRecDBCon = Nothing
                        Else
                            CreateRecDBIndex(lCopiedRecord, sDB)
                        End If
                    End Using
                End Using
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ' The copy is opened in the viewer, so it replaces the record shown before.
                LoadRecord(sRecorderFileName, lCopiedRecord)
            End If
        Catch ex As Exception
            ' Any failure, including one from a statement above, is reported with the full
            ' exception text. After a rollback the record on screen does not change.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region

#End Region

#Region "X-Axis Value Navigation"

    ''' <summary>
    ''' In the XY chart mode the menu passes -1 to ChangeXAxis. Otherwise it toggles between the
    ''' real date and time stamp X axes and keeps the view and the min/max band.
    ''' </summary>
    Private Sub mnuRealDateOrTimeStamp_Click(sender As System.Object, e As System.EventArgs) Handles mnuRealDateOrTimeStamp.Click

        If bXYChartMode Then
            ChangeXAxis(-1)
        Else
            Dim bBandVisible As Boolean
            bXAxisChangeInProgress = True
            ' The view is stored in the units of the mode being left. Leaving real date stores the
            ' start relative to fRealDateStart, and both values are divided by fTimeBaseMin.
            ' Leaving time stamp stores the raw values plus fFirstRealDate.
            If bRealDateOrTimeBase Then
                sRecordInfo(lRecordIndex).fDisplayStart = (fDisplayStart - sRecordInfo(lRecordIndex).fRealDateStart) / fTimeBaseMin
                sRecordInfo(lRecordIndex).fTimeBase = fTimeBase / fTimeBaseMin
            Else
                sRecordInfo(lRecordIndex).fRealDateDisplayStart = fFirstRealDate
                sRecordInfo(lRecordIndex).fDisplayStart = fDisplayStart
                sRecordInfo(lRecordIndex).fTimeBase = fTimeBase
            End If

            ' The band state is read before LoadCurve rebuilds the chart, so it can be shown again
            ' afterwards.
            bBandVisible = lnChartMain.ViewXY.Bands(0).Visible

            UpdateDBValues(True, False) 'For this Record and Realdate Time Base

            If bRealDateOrTimeBase Then
                bRealDateOrTimeBase = False
            Else
                bRealDateOrTimeBase = True
            End If

            ' Both charts are batched so that LoadCurve and the band change are drawn once, at
            ' EndUpdate.
            lnChartMain.BeginUpdate()
            lnChartRange.BeginUpdate()

            LoadCurve()

            If bBandVisible Then

                ' The band limits are converted into the new axis units: real dates divided by
                ' fTimeBaseMin, time stamps by fTimeBaseFactor.
                With lnChartMain.ViewXY.Bands(0)
                    If bRealDateOrTimeBase Then
                        .SetValues(sDataMinMaxRange.fStartRealDate / fTimeBaseMin, sDataMinMaxRange.fEndRealDate / fTimeBaseMin)
                    Else
                        .SetValues(sDataMinMaxRange.fStartTimeStamp / fTimeBaseFactor, sDataMinMaxRange.fEndTimeStamp / fTimeBaseFactor)
                    End If
                    .Visible = True
                End With

                bBandMinMaxPersistant = True

            End If


            lnChartMain.EndUpdate()
            lnChartRange.EndUpdate()

            bXAxisChangeInProgress = False
        End If
    End Sub

#End Region

#Region "TextBox changed"

    ''' <summary>
    ''' Writes the current view into the controls for the active axis mode and shows the record
    ''' length in lblDuration, prefixed by sLanguage(182).
    ''' </summary>
    Private Sub ShowDisplayRange()
        Dim fDuration As Double
        If bRealDateOrTimeBase Then
            ' For example, when fTimeBase / fTimeBaseMin is 7200 and sTimeBaseUnit is "h", the box
            ' shows "2.000".
            txtTimeBase.Text = (fTimeBase / (GetTimeBaseFactor(sTimeBaseUnit) * fTimeBaseMin)).ToString("0.000")

            ' The picker is assigned only when its date differs from fDisplayStart.
            If dtPicker.Value <> Date.FromOADate(fDisplayStart) Then dtPicker.Value = Date.FromOADate(fDisplayStart)
            fDuration = (sRecordInfo(lRecordIndex).fRealDateEnd - sRecordInfo(lRecordIndex).fRealDateStart) / fTimeBaseMin
        Else
            txtTimeBase.Text = (fTimeBase / fTimeBaseFactor).ToString("0.000")
            txtDisplayStart.Text = (fDisplayStart / fTimeBaseFactor).ToString("0.000")
            ' In time stamp mode the duration comes from fTotalTimeOriginal, not from the real
            ' date span.
            fDuration = sRecordInfo(lRecordIndex).fTotalTimeOriginal
        End If
        lblDuration.Text = sLanguage(182) & " " & FormatDuration(fDuration, False)
    End Sub

    ''' <summary>
    ''' Returns the number of seconds in a unit: "min" 60, "h" 3600, "d" 86400, "w" 604800. Any
    ''' other string, including "s" or an empty one, gives 1.
    ''' </summary>
    Private Function GetTimeBaseFactor(t As String) As Double
        Select Case t
            Case "min" : Return 60.0#
            Case "h" : Return 60.0# * 60.0#
            Case "d" : Return 60.0# * 60.0# * 24.0#
            Case "w" : Return 60.0# * 60.0# * 24.0# * 7.0#
            Case Else : Return 1.0#
        End Select
    End Function

    ''' <summary>
    ''' Shows the scrollbars only in the directions where the comment text does not fit the box. It
    ''' runs on both text and size changes.
    ''' </summary>
    Private Sub txtComment_Changed(sender As Object, e As System.EventArgs) Handles txtComment.SizeChanged, txtComment.TextChanged

        Dim sz As Size

        ' sender is typed Object, so Text, Font, Height and ScrollBars are resolved by late
        ' binding at run time. Because the size is unbounded, nothing wraps and the width is that
        ' of the longest line.
        sz = TextRenderer.MeasureText(sender.Text,
                                      sender.Font,
                                      New Size(Integer.MaxValue, Integer.MaxValue),
                                      TextFormatFlags.TextBoxControl)
        Try
            If sz.Height >= sender.Height Then
                If sz.Width >= sender.Width Then
                    sender.ScrollBars = ScrollBars.Both
                Else
                    sender.ScrollBars = ScrollBars.Vertical
                End If
            Else
                ' When the text fits vertically, only width overflow matters, which gives either a
                ' horizontal scrollbar or none.
                sender.ScrollBars = If(sz.Width >= sender.Width, ScrollBars.Horizontal, ScrollBars.None)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

#End Region

End Class
