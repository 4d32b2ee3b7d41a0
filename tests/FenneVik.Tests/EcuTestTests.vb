Imports FenneVik

''' <summary>
''' The ECU test script (modEcuTest) as a console run executes its lines: ParseLine with the
''' parser of nFunct (muParser through libmuparser).
''' </summary>
Public Class EcuTestTests

    Private Sub NewScript()
        lSciHandle = 0
        bEcuTestConsole = False
        muResultText = ""
        InitKeywords()
        InitDefines()
        ' As BeginTest does.
        lErrorCounter = 0
    End Sub

    <Fact>
    Public Sub IncrementLineAddsOne()
        NewScript()
        ParseLine("Dim i", 0, "Dim", 0, True)
        ParseLine("i++", 1, "i", 0, False)
        ParseLine("i++", 2, "i", 0, False)
        Assert.Equal(2.0, nFunct.GetVarValue("i"))
    End Sub

    <Fact>
    Public Sub SquareBracketsReadTheParameterTable()
        Dim sSaved() As Kommunikation.Parameter = Kommunikation.sParams
        Try
            Kommunikation.sParams = {Nothing, New Kommunikation.Parameter With {.lNumber = 100, .fValue = 42}}
            Kommunikation.BuildParamIndex()
            bVersionInit = True
            bOnline = False
            NewScript()
            ParseLine("Dim x", 0, "Dim", 0, True)
            ParseLine("x = [100] + 1", 1, "x", 0, False)
            Assert.Equal(43.0, nFunct.GetVarValue("x"))
            Assert.Equal(0, lErrorCounter)

            ' A parameter the definition lacks is a line error in the log.
            ParseLine("x = [101]", 2, "x", 0, False)
            Assert.Equal(1, lErrorCounter)
            Assert.Contains("Parameter 101 does not exist", sEcuLogText.ToString)
        Finally
            bVersionInit = False
            Kommunikation.sParams = sSaved
            Kommunikation.BuildParamIndex()
        End Try
    End Sub

    <Fact>
    Public Sub Intpol2DInterpolatesTheParameterCurve()
        Dim sSaved() As Kommunikation.Parameter = Kommunikation.sParams
        Try
            ' X points 200..202 (0, 10, 20), Y points 210..212 (0, 100, 400).
            Dim oList As New List(Of Kommunikation.Parameter) From {Nothing}
            For Each oPoint In {New With {.l = 200, .f = 0.0}, New With {.l = 201, .f = 10.0}, New With {.l = 202, .f = 20.0},
                                New With {.l = 210, .f = 0.0}, New With {.l = 211, .f = 100.0}, New With {.l = 212, .f = 400.0}}
                oList.Add(New Kommunikation.Parameter With {.lNumber = oPoint.l, .fValue = oPoint.f})
            Next
            Kommunikation.sParams = oList.ToArray
            Kommunikation.BuildParamIndex()
            bVersionInit = True
            bOnline = False
            NewScript()
            ParseLine("Dim y", 0, "Dim", 0, True)
            ParseLine("y = Intpol2D(15, 200, 210)", 1, "y", 0, False)
            Assert.Equal(250.0, nFunct.GetVarValue("y"))
            ' Beyond the last point the curve keeps its last value.
            ParseLine("y = Intpol2D(30, 200, 210)", 2, "y", 0, False)
            Assert.Equal(400.0, nFunct.GetVarValue("y"))
        Finally
            bVersionInit = False
            Kommunikation.sParams = sSaved
            Kommunikation.BuildParamIndex()
        End Try
    End Sub

    ''' <summary>Console run (-t): the first line runs once, not again on the next timer tick.</summary>
    <Fact>
    Public Sub ConsoleRunExecutesTheFirstLineOnce()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ecutest_" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(sFile, "Print(""start"")" & vbCrLf & "Dim i" & vbCrLf & "i++" & vbCrLf & "i++" & vbCrLf)
        Dim oMainBefore As frmMain = gfrmMain
        gfrmMain = New frmMain()
        Try
            lSciHandle = 0
            bEcuTestConsole = False
            Assert.True(RunEcuTest(sFile))
            gfrmMain.tmrEcuTesttick()
            Assert.Equal(1, Split(sEcuLogText.ToString, "start").Length - 1)
        Finally
            gfrmMain.tmrEcuTest.Enabled = False
            bTestRunning = False
            InitDefines()
            gfrmMain.Dispose()
            gfrmMain = oMainBefore
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>SetTestStop(1, 0) in the editor: a failed TestCase stops the run at its line.</summary>
    <Fact>
    Public Sub FailedTestCaseStopsTheRun()
        ModuleConfigTests.LoadDefinition({"[ParameterList]", "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500", ""})
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ecutest_" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(sFile, "SetTestStop(1, 0)" & vbCrLf & "TestCase(1 == 2)" & vbCrLf & "Print(""after"")" & vbCrLf & "Print(""end"")" & vbCrLf)
        Dim oMainBefore As frmMain = gfrmMain
        gfrmMain = New frmMain()
        Dim frm As New frmEcuTest()
        gfrmEcuTest = frm
        Dim oFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Try
            frm.Show()
            frm.GetType().GetMethod("OpenTestFile", oFlags).Invoke(frm, {sFile})
            Dim oStep As New ToolStripItemClickedEventArgs(frm.mbrMain.Items("btnStep"))
            For i As Integer = 1 To 3
                frm.GetType().GetMethod("mbrMain_ItemClicked", oFlags).Invoke(frm, {frm.mbrMain, oStep})
            Next
            ' The third step ran the failed case; the run ended there instead of moving on.
            Assert.Equal(-1, lRunLine)
            Assert.False(frm.mbrMain.Items("btnStop").Enabled)
        Finally
            ' As the Stop button, so no stop option outlives the case.
            StopEcuTest()
            frm.Scintilla.Modified = False
            frm.Close()
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = oMainBefore
            lSciHandle = 0
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>LoadNorrolixFile of a file none of whose values can be loaded is a line error.</summary>
    <Fact>
    Public Sub LoadNorrolixFileReportsAFailedLoad()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "par_" & Guid.NewGuid().ToString("N") & ".norrolix")
        File.WriteAllText(sFile, "[HW]" & vbCrLf & "X1" & vbCrLf)
        Dim sSaved As Definitionen.FileDlgStruct = sFileDlg(eFileName.ParFile)
        Try
            bVersionInit = True
            NewScript()
            ParseLine("LoadNorrolixFile(""" & sFile & """)", 0, "LoadNorrolixFile", 0, True)
            Assert.Equal(1, lErrorCounter)
        Finally
            bVersionInit = False
            sFileDlg(eFileName.ParFile) = sSaved
            File.Delete(sFile)
        End Try
    End Sub

End Class
