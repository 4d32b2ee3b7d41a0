Imports System.Data.SQLite
Imports System.Reflection
Imports FenneVik
Imports LightningChartLib.WinForms.Charting

Public Class DBViewerTests

    ''' <summary>A recorder file (as frmRecorder writes it) made into a record database by the program's converter.</summary>
    Private Shared Function MakeRecording(sDir As String) As String
        File.WriteAllText(sDir & "bench.rec", String.Join(vbCrLf, {"[RecordingTime]", "#2024-01-02#, #10:00:00#", "[Comment]", "bench run",
            "[RecordingStart]", Space(12), "[Parameter]", "1,""Engine speed"",""rpm"",0,3000,0,3000,""0.0""", "2,""Switch"","""",0,1,0,1,""0""",
            "[Data]", "0.000" & vbTab & "100" & vbTab & "0", "1.000" & vbTab & "250" & vbTab & "1", "2.000" & vbTab & "400" & vbTab & "1",
            "[TotalTime]", "2.000", ""}))
        sFileDlg(30).sPath = sDir : sFileDlg(30).sFileName = "bench.rec"
        sFileDlg(31).sPath = sDir : sFileDlg(31).sFileName = "bench.recdb"
        Assert.Equal(-1S, modWait.DoConvertRecToDB())
        Return sDir & "bench.recdb"
    End Function

    Private Shared Function Member(oForm As Object, sName As String) As Object
        Dim oProp As PropertyInfo = GetType(frmDBViewer).GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If oProp IsNot Nothing Then Return oProp.GetValue(oForm)
        Return GetType(frmDBViewer).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(oForm)
    End Function

    ''' <summary>The X of the main chart's first Engine speed point: seconds of the real date, or the time stamp.</summary>
    Private Shared Function FirstX(frm As frmDBViewer) As Double
        Return CType(Member(frm, "lnChartMain"), LightningChart).ViewXY.PointLineSeries(0).Points(0).X
    End Function

    ''' <summary>
    ''' Grafik > Rec-Datei in Datenbank wandeln, then the recorder viewer: the record database the
    ''' converter made of a recorder file, opened through the viewer's own code, lists its record (with
    ''' the file's comment) and channels and draws each channel with the recorded points; the chart's
    ''' context menu switches the X axis between the real date (seconds of the date) and the time stamps.
    ''' </summary>
    <Fact>
    Public Sub RecordDatabaseShowsItsRecordAndCurves()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "dbv_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(sDir)
        sApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        wLanguageIndex = 1
        Files.GetLanguageText()
        ' The viewer takes its first size and place from the main window.
        If gfrmMain Is Nothing Then gfrmMain = New frmMain()
        Dim frm As New frmDBViewer()
        Try
            Dim sFile As String = MakeRecording(sDir)
            frm.Show()
            frm.RecFileDragDrop(sFile, -1)

            Assert.Equal("bench run", frm.flxInfo(frm.flxInfo.Rows.Count - 1, "Comment"))
            Assert.Equal({"Engine speed", "Switch"}, frm.sGraph.Select(Function(g) g.sName).ToArray())
            Dim oSpeed As SeriesXY.PointLineSeries = CType(Member(frm, "lnChartMain"), LightningChart).ViewXY.PointLineSeries(0)
            Assert.Equal({100.0, 250.0, 400.0}, oSpeed.Points.Select(Function(p) p.Y).ToArray())

            Dim fRealDate As Double = New Date(2024, 1, 2, 10, 0, 0).ToOADate() * 86400.0
            Dim bRealDate As Boolean = CBool(Member(frm, "bRealDateOrTimeBase"))
            Assert.Equal(If(bRealDate, fRealDate, 0.0), FirstX(frm), 3)
            GetType(frmDBViewer).GetMethod("mnuRealDateOrTimeStamp_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Equal(If(bRealDate, 0.0, fRealDate), FirstX(frm), 3)
            Assert.Equal(3, CType(Member(frm, "lnChartMain"), LightningChart).ViewXY.PointLineSeries(0).PointCount)
        Finally
            ' Closed first, as the user closes it: its FormClosed clears bDBViewerActive (Dispose alone doesn't under Mono).
            frm.Close()
            frm.Dispose()
            SQLiteConnection.ClearAllPools()
            Directory.Delete(sDir, True)
        End Try
    End Sub

End Class
