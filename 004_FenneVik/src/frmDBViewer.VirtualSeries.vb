' Menu handlers here add, edit, copy and delete virtual data series, reset recording time offsets
' and place data indicators on the chart. The add, edit and copy handlers share one sequence. They
' fill the shared Definitionen.vGlobalHandOver array, point lnChart at lnChartMain and open
' frmVirtualDataSeries modally. Then they read that array back, where slot 0 holding -1 means
' nothing is applied. Changes are written to the RecordParams table of the affected recording,
' named by its lID, and the recording is then reloaded or its curve redrawn.
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesCollections
Imports LightningChartLib.WinForms.Charting.Views.ViewPie3D
Imports LightningChartLib.WinForms.Charting.Views.ViewXY


Partial Friend Class frmDBViewer
    Inherits Form

#Region "Definitionen"



#End Region

    Private Sub mnuAddVirtualDataSeries_Click(sender As Object, e As EventArgs) Handles mnuAddVirtualDataSeries.Click
        Dim lRecIdx As Integer
        ' In combined mode the series goes to lCombineRecIndex rather than the current
        ' lRecordIndex.
        If bCombineRecordings Then
            lRecIdx = lCombineRecIndex
        Else
            lRecIdx = lRecordIndex
        End If
        ' Slot 0 set to -1 before the dialog marks add mode, and slot 1 passes the recording
        ' index. On return, slots 1 to 7 carry number, name, unit, graph min, graph max, format
        ' and formula.
        Definitionen.vGlobalHandOver = New Object(7) {}
        Definitionen.vGlobalHandOver(0) = -1
        Definitionen.vGlobalHandOver(1) = lRecIdx
        Definitionen.lGlobalHandOver = CInt(Me.Tag)
        lnChart = lnChartMain
        MainModule.ShowModalWindow(My.Forms.frmVirtualDataSeries)
        ' The dialog leaves slot 0 at -1 when there is nothing to store, so the handler ends
        ' without touching the database.
        If Definitionen.vGlobalHandOver(0) <> -1 Then
            Cursor.Current = Cursors.WaitCursor
            UpdateDBValues(True, False)
            Dim fParMin, fParMax As Double
            ' Each recording has its own parameter table, formed from the RecordParams prefix plus
            ' that recording's lID.
            Dim sTable As String = Definitionen.DatabaseTable.RecordParams & sRecordInfo(lRecIdx).lID.ToString()
            Dim dicValues As Dictionary(Of String, Object)
            ' The SeriesFormula column is added on demand, so the insert that carries a formula
            ' has a column to fill.
            If Not modDataBase.CheckColumnExists(sDB, sTable, "SeriesFormula") Then
                Using cmd As SQLiteCommand = sDB.CreateCommand()
                    cmd.CommandText = String.Format("ALTER TABLE {0} ADD COLUMN SeriesFormula TEXT;", sTable)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            ' Empty unit, format "0" and a graph range of exactly 0 to 1 get the fixed range -100
            ' to 100. Any other input widens the graph range by ten spans on each side. For
            ' example, graph min 2 and max 5 give span 3, so ParMin is 2 - 30 = -28 and ParMax is
            ' 5 + 30 = 35.
            If Definitionen.vGlobalHandOver(3) = "" AndAlso Definitionen.vGlobalHandOver(6) = "0" AndAlso Definitionen.vGlobalHandOver(4) = 0 AndAlso Definitionen.vGlobalHandOver(5) = 1 Then
                fParMin = -100
                fParMax = 100
            Else
                fParMin = Definitionen.vGlobalHandOver(4) - (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
                fParMax = Definitionen.vGlobalHandOver(5) + (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
            End If
            ' A new series starts visible, selected and not inverted. The dialog's graph range is
            ' stored separately from the widened parameter range.
            dicValues = New Dictionary(Of String, Object) From {
                {"@ParNumber", Definitionen.vGlobalHandOver(1)},
                {"@ParName", Definitionen.vGlobalHandOver(2)},
                {"@Unit", Definitionen.vGlobalHandOver(3)},
                {"@ParMin", fParMin},
                {"@ParMax", fParMax},
                {"@GraphMin", Definitionen.vGlobalHandOver(4)},
                {"@GraphMax", Definitionen.vGlobalHandOver(5)},
                {"@Format", Definitionen.vGlobalHandOver(6)},
                {"@Visible", 1},
                {"@Selected", 1},
                {"@Inverted", 0},
                {"@SeriesFormula", Definitionen.vGlobalHandOver(7)}
            }
            modDataBase.InsertInTable(sTable, dicValues, sDB)
            ' The recording is reloaded from the file path held in sFileDlg(31), so the new row is
            ' read back together with the existing ones.
            LoadRecord(Definitionen.sFileDlg(31).sPath & Definitionen.sFileDlg(31).sFileName, -1)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub mnuDeleteVirtualDataSeries_Click(sender As Object, e As EventArgs) Handles mnuDeleteVirtualDataSeries.Click
        ' Nothing is deleted unless the user answers Yes to the confirmation box.
        If MainModule.NORROLIXMsgBox(Definitionen.sLanguage(2260), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Definitionen.sLanguage(2259), -1) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            UpdateDBValues(True, False)
            ' The table is chosen from the recording that owns the graph in the grid's selected
            ' row, found through that row's Index cell.
            Dim sTable As String = Definitionen.DatabaseTable.RecordParams & sRecordInfo(sGraph(CInt(flxParams(flxParams.RowSel, "Index"))).lRecIndex).lID.ToString()
            Using cmd As SQLiteCommand = sDB.CreateCommand()
                ' The graph's lID is used as the SQLite rowid, so exactly that row is removed.
                cmd.CommandText = String.Format("DELETE FROM {0} WHERE rowid={1};", sTable, sGraph(CInt(flxParams(flxParams.RowSel, "Index"))).lID)
                cmd.ExecuteNonQuery()
            End Using
            LoadRecord(Definitionen.sFileDlg(31).sPath & Definitionen.sFileDlg(31).sFileName, -1)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub mnuEditVirtualDataSeries_Click(sender As Object, e As EventArgs) Handles mnuEditVirtualDataSeries.Click
        ' Edit mode passes the selected graph index in slot 0, so the dialog sees a value other
        ' than -1 or -2.
        Definitionen.vGlobalHandOver = New Object(7) {}
        Dim lGraphIdx As Integer = CInt(flxParams(flxParams.RowSel, "Index"))
        Definitionen.vGlobalHandOver(0) = lGraphIdx
        Definitionen.vGlobalHandOver(1) = sGraph(lGraphIdx).lRecIndex
        Definitionen.lGlobalHandOver = CInt(Me.Tag)
        lnChart = lnChartMain
        MainModule.ShowModalWindow(My.Forms.frmVirtualDataSeries)
        If Definitionen.vGlobalHandOver(0) <> -1 Then
            Dim fParMin, fParMax As Double
            ' The parameter range comes from the same rule as when adding: the fixed -100 to 100
            ' case, otherwise graph min and max widened by ten spans.
            If Definitionen.vGlobalHandOver(3) = "" AndAlso Definitionen.vGlobalHandOver(6) = "0" AndAlso Definitionen.vGlobalHandOver(4) = 0 AndAlso Definitionen.vGlobalHandOver(5) = 1 Then
                fParMin = -100
                fParMax = 100
            Else
                fParMin = Definitionen.vGlobalHandOver(4) - (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
                fParMax = Definitionen.vGlobalHandOver(5) + (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
            End If
            ' The in-memory sGraph entry is updated first, and its fields are then used as the
            ' values for the row update. GraphMin, GraphMax, visibility, selection and inversion
            ' are not rewritten here.
            With sGraph(lGraphIdx)
                .lNumber = CInt(Definitionen.vGlobalHandOver(1))
                .sName = CStr(Definitionen.vGlobalHandOver(2))
                .sUnit = CStr(Definitionen.vGlobalHandOver(3))
                .fParMin = fParMin
                .fParMax = fParMax
                .sFormat = CStr(Definitionen.vGlobalHandOver(6))
                Dim dicValues As Dictionary(Of String, Object)
                dicValues = New Dictionary(Of String, Object) From {
                    {"@ParNumber", .lNumber},
                    {"@ParName", .sName},
                    {"@Unit", .sUnit},
                    {"@ParMin", .fParMin},
                    {"@ParMax", .fParMax},
                    {"@Format", .sFormat},
                    {"@SeriesFormula", Definitionen.vGlobalHandOver(7)}
                }
                ' The row is found by the graph's lID within the table of the recording that owns
                ' the graph.
                modDataBase.UpdateRow(Definitionen.DatabaseTable.RecordParams & sRecordInfo(sGraph(lGraphIdx).lRecIndex).lID.ToString(), dicValues, .lID, sDB)
            End With
            UpdateDBValues(True, False)
            ' Combined mode reloads the whole recording, while single mode only calls LoadCurve.
            If bCombineRecordings Then
                LoadRecord(Definitionen.sFileDlg(31).sPath & Definitionen.sFileDlg(31).sFileName, -1)
            Else
                LoadCurve()
            End If
        End If
    End Sub

    Private Sub mnuCopyVirtualDataSeries_Click(sender As Object, e As EventArgs) Handles mnuCopyVirtualDataSeries.Click
        Definitionen.vGlobalHandOver = New Object(7) {}
        ' Slot 0 holding -2 marks copy mode. Slot 2 carries the source graph index into the
        ' dialog, which returns the series name there as in add mode.
        Definitionen.vGlobalHandOver(0) = -2
        Dim lGraphIdx As Integer = CInt(flxParams(flxParams.RowSel, "Index"))
        Definitionen.vGlobalHandOver(2) = lGraphIdx
        Definitionen.vGlobalHandOver(1) = sGraph(lGraphIdx).lRecIndex
        Definitionen.lGlobalHandOver = CInt(Me.Tag)
        lnChart = lnChartMain
        MainModule.ShowModalWindow(My.Forms.frmVirtualDataSeries)
        If Definitionen.vGlobalHandOver(0) <> -1 Then
            Cursor.Current = Cursors.WaitCursor
            UpdateDBValues(True, False)
            Dim fParMin, fParMax As Double
            ' The copy is inserted into the source graph's own recording table, not the current
            ' recording's.
            Dim sTable As String = Definitionen.DatabaseTable.RecordParams & sRecordInfo(sGraph(lGraphIdx).lRecIndex).lID.ToString()
            Dim dicValues As Dictionary(Of String, Object)
            If Not modDataBase.CheckColumnExists(sDB, sTable, "SeriesFormula") Then
                Using cmd As SQLiteCommand = sDB.CreateCommand()
                    cmd.CommandText = String.Format("ALTER TABLE {0} ADD COLUMN SeriesFormula TEXT;", sTable)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            ' The range rule here matches the one used when adding a series.
            If Definitionen.vGlobalHandOver(3) = "" AndAlso Definitionen.vGlobalHandOver(6) = "0" AndAlso Definitionen.vGlobalHandOver(4) = 0 AndAlso Definitionen.vGlobalHandOver(5) = 1 Then
                fParMin = -100
                fParMax = 100
            Else
                fParMin = Definitionen.vGlobalHandOver(4) - (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
                fParMax = Definitionen.vGlobalHandOver(5) + (Definitionen.vGlobalHandOver(5) - Definitionen.vGlobalHandOver(4)) * 10
            End If
            dicValues = New Dictionary(Of String, Object) From {
                {"@ParNumber", Definitionen.vGlobalHandOver(1)},
                {"@ParName", Definitionen.vGlobalHandOver(2)},
                {"@Unit", Definitionen.vGlobalHandOver(3)},
                {"@ParMin", fParMin},
                {"@ParMax", fParMax},
                {"@GraphMin", Definitionen.vGlobalHandOver(4)},
                {"@GraphMax", Definitionen.vGlobalHandOver(5)},
                {"@Format", Definitionen.vGlobalHandOver(6)},
                {"@Visible", 1},
                {"@Selected", 1},
                {"@Inverted", 0},
                {"@SeriesFormula", Definitionen.vGlobalHandOver(7)}
            }
            modDataBase.InsertInTable(sTable, dicValues, sDB)
            LoadRecord(Definitionen.sFileDlg(31).sPath & Definitionen.sFileDlg(31).sFileName, -1)
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub mnuResetRecordingOffset_Click(sender As Object, e As EventArgs) Handles mnuResetRecordingOffset.Click
        ' Only the recording at lCombineRecIndex loses its time shift, and the curve is then
        ' redrawn.
        sRecordInfo(lCombineRecIndex).fTimeBaseShiftOffset = 0
        LoadCurve()
    End Sub

    Private Sub mnuResetAllRecordingOffsets_Click(sender As Object, e As EventArgs) Handles mnuResetAllRecordingOffsets.Click
        ' The loop runs from 1 to lRecordCount and clears the offset only for recordings flagged
        ' bUseForGrouping.
        For i As Integer = 1 To lRecordCount
            If sRecordInfo(i).bUseForGrouping Then sRecordInfo(i).fTimeBaseShiftOffset = 0
        Next
        LoadCurve()
    End Sub

    Private Sub mnuInsertDataIndicator_Click(sender As Object, e As EventArgs) Handles mnuInsertDataIndicator.Click
        ' Insertion goes ahead only while the cursor count minus two is below ten. With 12
        ' cursors, for example, the warning box appears instead.
        If lnChartMain.ViewXY.LineSeriesCursors.Count - 2 < 10 Then
            ' The indicator is anchored at the X value of the first line series cursor.
            Dim fCursorX As Double = lnChartMain.ViewXY.LineSeriesCursors(0).ValueAtXAxis
            Dim fOffsetX, fCursorCoord As Double
            Dim fChartWidth As Double = lnChartMain.Size.Width - lnChartMain.ViewXY.Margins.Left - lnChartMain.ViewXY.Margins.Right
            Dim fChartHeight As Double = lnChartMain.Size.Height - lnChartMain.ViewXY.Margins.Top - lnChartMain.ViewXY.Margins.Bottom
            fCursorCoord = lnChartMain.ViewXY.XAxes(0).ValueToCoordD(fCursorX, True)
            ' The label sits 200 pixels right of the cursor unless that would pass the plot width,
            ' and then it sits 200 pixels left. With a plot width of 800 and the cursor at 650,
            ' 850 is not below 800, so the offset becomes -200.
            If fCursorCoord + 200 < fChartWidth Then
                fOffsetX = 200
            Else
                fOffsetX = -200
            End If
            Dim lRecIdx As Integer
            If bCombineRecordings Then
                lRecIdx = sGraph(0).lRecIndex
            Else
                lRecIdx = lRecordIndex
            End If
            ' The same annotation goes on both the main and the range chart. It is passed the
            ' negated recording index and a vertical offset of minus half the plot height.
            AddAnnotation(lnChartMain, -lRecIdx, fCursorX, 0, fOffsetX, -fChartHeight / 2, 0, 0, "")
            AddAnnotation(lnChartRange, -lRecIdx, fCursorX, 0, fOffsetX, -fChartHeight / 2, 0, 0, "")
            ' bAnnotationChanged is set so that the new indicators are recorded as a pending
            ' change.
            bAnnotationChanged = True
        Else
            MainModule.NORROLIXMsgBox(Definitionen.sLanguage(2349), MsgBoxStyle.Exclamation, Definitionen.sLanguage(2348), -1)
        End If
    End Sub

End Class
