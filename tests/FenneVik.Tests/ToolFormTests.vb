Imports System.Reflection
Imports FenneVik

''' <summary>
''' The tool windows of the Regler, Options and Extrafenster menus, each doing its job through its
''' own controls, offline (the parameter table is the loaded definition).
''' </summary>
Public Class ToolFormTests

    Private Shared Function CallPrivate(ByVal oObject As Object, ByVal sName As String, ParamArray oArgs() As Object) As Object
        ' This finds only non-public instance methods. If the name is not found, GetMethod returns
        ' Nothing and the call fails; a name with overloads makes GetMethod throw
        ' AmbiguousMatchException.
        Return oObject.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oObject, oArgs)
    End Function

    ''' <summary>
    ''' Regler > Konfiguration > Injektorcode on a unit without injector parameters: the window
    ''' disables itself while loading and the menu's Close must take it away again.
    ''' </summary>
    <Fact>
    Public Sub InjectorCodeWithoutInjectorParametersClosesAgain()
        ' The only parameter defined is 100, so the unit has no injector parameters.
        ModuleConfigTests.LoadDefinition({"[ParameterList]", "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500", ""})
        Dim frm As New frmCylinderClass()
        Try
            frm.Show()
            ' While loading, the window found no injector parameters and disabled itself, so it is
            ' expected to be disabled straight after Show.
            Assert.False(frm.Enabled)
            ' Closing a window opened with Show disposes it, and the next assert checks that Close
            ' took it away.
            frm.Close()
            Assert.True(frm.IsDisposed)
        Finally
            ' Dispose runs again in case an assert failed before Close; disposing an already
            ' disposed form does nothing.
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sensorueberwachung, opened from a "sensor n" node of the parameter tree: SelectedSensorIndex
    ''' picks the sensor of monitoring category n and lists its parameters.
    ''' </summary>
    <Fact>
    Public Sub SensorMonitoringShowsTheSensorOfTheChosenCategory()
        ' Each [SensorMonitoring] line starts with the monitoring category (1 and 4 here),
        ' followed by that sensor's parameter numbers.
        Dim sParFile() As String = {
            "[ParameterList]",
            "3300;Oil pressure;bar;1;1;0;1000;0;10;2;420", "3301;Oil pressure error;;1;1;0;1;0;1;0;0",
            "3302;Oil pressure hysteresis;bar;1;2;0;100;0;1;2;20",
            "3303;Oil pressure limit 1;bar;1;2;0;1000;0;10;2;250", "3304;Oil pressure delay 1;s;1;2;0;100;0;10;1;20",
            "3305;Oil pressure limit 2;bar;1;2;0;1000;0;10;2;150", "3306;Oil pressure delay 2;s;1;2;0;100;0;10;1;10",
            "3307;Monitoring on;;1;2;0;1;0;1;0;1", "3308;Falling;;1;2;0;1;0;1;0;1", "3309;Shutdown;;1;2;0;1;0;1;0;0",
            "3400;Coolant temperature;C;1;1;0;2000;0;200;1;850", "3401;Coolant temperature error;;1;1;0;1;0;1;0;0",
            "3402;Coolant hysteresis;C;1;2;0;100;0;10;1;20",
            "3403;Coolant limit 1;C;1;2;0;2000;0;200;1;950", "3404;Coolant delay 1;s;1;2;0;100;0;10;1;20",
            "3405;Coolant limit 2;C;1;2;0;2000;0;200;1;1050", "3406;Coolant delay 2;s;1;2;0;100;0;10;1;10",
            "",
            "[SensorMonitoring]",
            "1;3300;3301;0;3302;3303;3304;3305;3306;3307;3308;3309;3308;3309;0;0",
            "4;3400;3401;0;3402;3403;3404;3405;3406;3307;3308;3309;3308;3309;0;0",
            ""}
        ' Loading the definition fills the parameter table, but not the sensor list.
        ModuleConfigTests.LoadDefinition(sParFile)
        ' GetSensorMonitoringList is a private shared method of Params, so reflection is used to
        ' fill the sensor list from the same lines.
        GetType(Params).GetMethod("GetSensorMonitoringList", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, New Object() {sParFile})
        Dim frm As New frmSensorMonitoring()
        Try
            frm.Show()
            ' Category 4 belongs to the second [SensorMonitoring] line, so the combo box must
            ' select index 1 and show that sensor's first parameter name.
            frm.SelectedSensorIndex = 4
            Assert.Equal(1, frm.cmbSensor.SelectedIndex)
            Assert.Equal("Coolant temperature", frm.cmbSensor.Text)
            ' The loop skips the fixed header rows, and each data row's UserData holds its
            ' parameter number.
            Dim lNumbers = Enumerable.Range(frm.flxGrd.Rows.Fixed, frm.flxGrd.Rows.Count - frm.flxGrd.Rows.Fixed).Select(Function(r) CInt(frm.flxGrd.Rows(r).UserData)).ToArray()
            Assert.Equal(3400, lNumbers(0))
            Assert.Contains(3405, lNumbers)
            ' Only the coolant sensor's parameters are listed, so the oil pressure parameter 3300
            ' must be absent.
            Assert.DoesNotContain(3300, lNumbers)
        Finally
            frm.Close()
            frm.Dispose()
            ' oSensorMonitorNumber is shared state, so it is cleared here to keep the sensor list
            ' from carrying over into later tests.
            oSensorMonitorNumber = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Options > ECU-Test: Step in the editor runs the script one line per click, the test case
    ''' result goes into the window's grid.
    ''' </summary>
    <Fact>
    Public Sub EcuTestEditorStepsThroughTheScript()
        ModuleConfigTests.LoadDefinition({"[ParameterList]", "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500", ""})
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ecutest_" & Guid.NewGuid().ToString("N") & ".txt")
        ' The script has five lines: BeginTest, Dim x, x = 6 * 7, TestCase(x == 42) and EndTest.
        File.WriteAllText(sFile, "BeginTest(""Step"")" & vbCrLf & "Dim x" & vbCrLf & "x = 6 * 7" & vbCrLf & "TestCase(x == 42)" & vbCrLf & "EndTest()" & vbCrLf)
        ' gfrmMain is shared, so the editor gets a fresh main window, and the Finally block puts
        ' the old one back.
        Dim oMainBefore As frmMain = gfrmMain
        gfrmMain = New frmMain()
        Dim frm As New frmEcuTest()
        ' The editor window is also registered in the shared gfrmEcuTest while it is open.
        gfrmEcuTest = frm
        Try
            frm.Show()
            CallPrivate(frm, "OpenTestFile", sFile)
            ' One set of event args, built for the btnStep item, is passed to the private click
            ' handler for every step.
            Dim oStep As New ToolStripItemClickedEventArgs(frm.mbrMain.Items("btnStep"))
            CallPrivate(frm, "mbrMain_ItemClicked", frm.mbrMain, oStep)
            ' After the first Step, lRunLine is 0; after two more Steps it is 2, one line per
            ' click.
            Assert.Equal(0, lRunLine)
            CallPrivate(frm, "mbrMain_ItemClicked", frm.mbrMain, oStep)
            CallPrivate(frm, "mbrMain_ItemClicked", frm.mbrMain, oStep)
            Assert.Equal(2, lRunLine)
            ' Once "Dim x" has run, the variable x is listed in the watch grid under its header
            ' row.
            Assert.Contains("x", Enumerable.Range(1, frm.FlxGrdWatch.Rows.Count - 1).Select(Function(r) CStr(frm.FlxGrdWatch(r, 0))))
            ' This steps on at most five more times, stopping as soon as the test case grid has a
            ' row beyond its header.
            For i As Integer = 1 To 5
                If frm.FlxGrdTestCases.Rows.Count > 1 Then Exit For
                CallPrivate(frm, "mbrMain_ItemClicked", frm.mbrMain, oStep)
            Next
            ' 6 * 7 gives 42, so TestCase(x == 42) holds and its row must read "Ok" in column 2.
            Assert.Equal(42.0, nFunct.GetVarValue("x"))
            Assert.Equal(2, frm.FlxGrdTestCases.Rows.Count)
            Assert.Equal("Ok", CStr(frm.FlxGrdTestCases(1, 2)))
            ' Past the end of the script Step begins a new run and goes on line by line again.
            For i As Integer = 1 To 3
                CallPrivate(frm, "mbrMain_ItemClicked", frm.mbrMain, oStep)
            Next
            ' Stepping on past EndTest starts a new run, so after three more clicks lRunLine is 1.
            Assert.Equal(1, lRunLine)
        Finally
            ' Modified is reset so that Close finds no unsaved script changes.
            frm.Scintilla.Modified = False
            frm.Close()
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = oMainBefore
            ' lSciHandle is shared, so it is set back to 0 for the next test that opens an editor.
            lSciHandle = 0
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>ECU-Test > Ersetzen: Replace All in the find dialog replaces in the editor's script.</summary>
    <Fact>
    Public Sub FindReplaceReplacesAllInTheScript()
        ModuleConfigTests.LoadDefinition({"[ParameterList]", "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500", ""})
        Dim oMainBefore As frmMain = gfrmMain
        gfrmMain = New frmMain()
        Dim frm As New frmEcuTest()
        gfrmEcuTest = frm
        Dim oFind As New frmFindReplace()
        Try
            frm.Show()
            ' The text holds "850" twice, once in each line.
            frm.Scintilla.Text = "SetParamValue(101, 850)" & vbLf & "TestCase([101] == 850)"
            oFind.Show()
            oFind.cmbSearch.Text = "850"
            oFind.cmbReplace.Text = "900"
            ' Replace All must change both matches and leave everything else unchanged.
            oFind.cmdReplaceAll.PerformClick()
            Assert.Equal("SetParamValue(101, 900)" & vbLf & "TestCase([101] == 900)", frm.Scintilla.Text)
        Finally
            oFind.Dispose()
            frm.Scintilla.Modified = False
            frm.Close()
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = oMainBefore
            lSciHandle = 0
        End Try
    End Sub

    ''' <summary>Extrafenster > Sprachdatei: an edited text is saved into the language file and shown at once.</summary>
    <Fact>
    Public Sub LanguageEditorSavesTheEditedText()
        Dim sOldPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "lng_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        ' The language file is copied into a temporary folder, so saving changes only the copy,
        ' never the file in the output folder.
        File.Copy(Path.Combine(sOldPath, "FenneVik2000-b.lng"), Path.Combine(sDir, "FenneVik2000-b.lng"))
        sApplicationPath = sDir
        wLanguageIndex = 1
        ' The texts are read from the copied file.
        Files.GetLanguageText()
        wGlobalHandOver = -1
        Dim oMainBefore As frmMain = gfrmMain
        gfrmMain = New frmMain()
        Dim frm As New frmLanguageEditor()
        Try
            frm.Show()
            ' The editor row is found by the text id in column 0, which Val turns into a number;
            ' here the id is 9.
            Dim lRow As Integer = Enumerable.Range(1, frm.FlxGrd.Rows.Count - 1).First(Function(r) Val(CStr(frm.FlxGrd(r, 0))) = 9)
            ' The text column for language index 1 is column 2, that is wLanguageIndex + 1.
            Assert.True(frm.FlxGrd.StartEditing(lRow, wLanguageIndex + 1))
            frm.FlxGrd.Editor.Text = "Kurve neun"
            frm.FlxGrd.FinishEditing()
            frm.cmdSave.PerformClick()
            ' Saving updates sLanguage at once, so text 9 reads the edited value without a reload.
            Assert.Equal("Kurve neun", sLanguage(9))
        Finally
            frm.Close()
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = oMainBefore
            sApplicationPath = sOldPath
            ' With the old path restored, the texts are read again from the output folder's file,
            ' which drops the edit.
            Files.GetLanguageText()
            Directory.Delete(sDir, True)
        End Try
    End Sub

    ''' <summary>Datenlogger > Kommentare: the comment ids are the data logger's slots 1 to n.</summary>
    <Fact>
    Public Sub CommentDialogListsTheCommentsById()
        ModuleConfigTests.LoadDefinition({"[ParameterList]", ""})
        Dim oComments As New List(Of frmDataLogger.ICommentSettings)
        For i As Integer = 0 To 2
            ' Slot 0 has empty text, and slots 1 and 2 hold "Comment 1" and "Comment 2".
            oComments.Add(New frmDataLogger.MainInfoOfDatalogers.DatalogerData.CommentSettings With {.sCommentDate = "", .sCommentText = If(i = 0, "", "Comment " & CStr(i))})
        Next
        Dim frm As New frmCommentsDataLogger(40, 2, oComments, 0)
        Try
            frm.Show()
            ' The test expects two items for three slots.
            Assert.Equal(2, frm.lvwComments.Items.Count)
            ' The first listed comment has id 1, its slot number, and its text is in sub-item 2.
            Assert.Equal("1", frm.lvwComments.Items(0).Text)
            Assert.Equal("Comment 1", frm.lvwComments.Items(0).SubItems(2).Text)
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

End Class
