Imports System.Reflection
Imports FenneVik

''' <summary>
''' The Grafik menu's windows on the device stand-in (connected as OnlineToolTests does), each
''' opened by its menu item in the main window and driven by the main loop or its own timer.
''' </summary>
Public Class GraphTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oOnline As OnlineToolTests
    Private ReadOnly sOldInstanceKey As String = sInstanceRegKey

    ''' <summary>What a test's windows save (time base, colours, recorder settings) goes to a registry key of its own, removed after the test.</summary>
    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
        sInstanceRegKey = "FenneVik 2000\Instance Tests " & Guid.NewGuid().ToString("N")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & sInstanceRegKey, False)
        sInstanceRegKey = sOldInstanceKey
    End Sub

    ''' <summary>
    ''' Online on oOnline's unit (RunOnline) with the main window on screen, as its MDI children
    ''' need: without the program start its Load runs, but with the desktop font, level and full
    ''' access Sub Main and the Load set. The item oMenu is clicked, then oTest runs; a message box
    ''' is noted, closed and fails the test; the windows opened are closed.
    ''' </summary>
    Friend Shared Sub RunMenu(ByVal oOnline As OnlineToolTests, ByVal oMenu As Func(Of ToolStripMenuItem), ByVal oTest As Action, ByVal ParamArray lStale() As Integer)
        oOnline.RunOnline(Sub()
                              sDesktopFont.sName = sFontMSSansSerif
                              sDesktopFont.wSize = 8
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              bFenneVikFullAccess = True
                              GetParameterAccess(False)
                              ' No parameter lists here, so the main loop updates none of their measurements
                              ' (a test that read the settings with LoadIniFile left that on).
                              bUpdateMeasurements = False
                              ' The graphs' sample stores and recorder rate as the start reads them on a fresh machine (LoadIniFile).
                              sGraphOptionsT.lMaxSavePoints = 200000
                              sGraphOptionsT.lRecScanRate = 1
                              sGraphOptionsX.lMaxSavePoints = 200000
                              sGraphOptionsX.lRecScanRate = 1
                              DashboardSaveTests.ShowMain(gfrmMain)
                              Try
                                  Assert.Empty(OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                                        oMenu().PerformClick()
                                                                                        oTest()
                                                                                    End Sub))
                              Finally
                                  For Each frm As Form In gfrmMain.MdiChildren
                                      frm.Close()
                                  Next
                                  sDesktopFont = Nothing
                                  sGraphOptionsT = Nothing
                                  sGraphOptionsX = Nothing
                                  wAktLevel = 0
                                  bFenneVikFullAccess = False
                                  GetParameterAccess(False)
                              End Try
                          End Sub, lStale)
    End Sub

    ''' <summary>One tick of oTimer (frmMain.MainTimer: one pass of the program's main loop).</summary>
    Private Shared Sub Tick(ByVal oTimer As Timer)
        GetType(Timer).GetMethod("OnTick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oTimer, {EventArgs.Empty})
    End Sub

    ''' <summary>Types the numbers into the Number column of the graph's curve rows (Enter in the grid's editor).</summary>
    Private Shared Sub EnterNumbers(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ParamArray lNumbers() As Integer)
        For r As Integer = 1 To lNumbers.Length
            Assert.True(flx.StartEditing(r, 1))
            flx.Editor.Text = CStr(lNumbers(r - 1))
            flx.Editor.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(flx.Editor, {New KeyEventArgs(Keys.Enter)})
        Next
    End Sub

    ''' <summary>Column lCol of the grid's first lRows rows.</summary>
    Private Shared Function Column(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lCol As Integer, ByVal lRows As Integer) As String()
        Return Enumerable.Range(1, lRows).Select(Function(r) CStr(flx(r, lCol))).ToArray()
    End Function

    ''' <summary>The mouse event sEvent (OnMouseDown, OnMouseUp) of oButton at (lX, lY) on oControl.</summary>
    Private Shared Sub Mouse(ByVal oControl As Control, ByVal sEvent As String, ByVal oButton As MouseButtons, ByVal lX As Integer, ByVal lY As Integer)
        GetType(Control).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oControl, {New MouseEventArgs(oButton, 1, lX, lY, 0)})
    End Sub

    ''' <summary>A press of oButton on the middle of the grid's cell (lRow, lCol).</summary>
    Private Shared Sub PressCell(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lRow As Integer, ByVal lCol As Integer, ByVal oButton As MouseButtons)
        Dim oCell As Drawing.Rectangle = flx.GetCellRect(lRow, lCol)
        Mouse(flx, "OnMouseDown", oButton, oCell.X + oCell.Width \ 2, oCell.Y + oCell.Height \ 2)
    End Sub

    ''' <summary>The event sEvent (OnClick: a click, which also switches a check box; OnDoubleClick) on oControl.</summary>
    Friend Shared Sub Raise(ByVal oControl As Control, ByVal sEvent As String)
        GetType(Control).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oControl, {EventArgs.Empty})
    End Sub

    ''' <summary>The key cKey typed into oBox (its KeyPress).</summary>
    Private Shared Sub TypeKey(ByVal oBox As Control, ByVal cKey As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oBox, {New KeyPressEventArgs(cKey)})
    End Sub

    ''' <summary>
    ''' A recorder file as the time graph's recorder writes it: engine speed (1) at 750 rpm and
    ''' battery voltage (3) at 20 V, a sample every 0.5 s for 10 s.
    ''' </summary>
    Private Shared Function RecFile() As String
        Dim sData = Enumerable.Range(0, 21).Select(Function(i) (i / 2).ToString("0.000", Globalization.CultureInfo.InvariantCulture) & vbTab & "750" & vbTab & "20")
        Return FileMenuTests.TempFile(".rec", {"[RecordingTime]", "#2024-01-02#, #10:00:00#", "[Comment]", "replay", "[RecordingStart]", Space(12), "[Parameter]",
                                               "1,""Engine speed"",""rpm"",0,3000,0,3000,""0.0""", "3,""Battery voltage"",""V"",0,40,0,40,""0.00""", "[Data]"}.Concat(sData).Concat({"[TotalTime]", "10.000"}).ToArray())
    End Function

    ''' <summary>
    ''' Clicks oButton of the time graph, whose job the next pass of the main loop does, and plays the
    ''' user in the modal window of type T it opens: oUser acts in it, posted as a click is (it may
    ''' open further dialogs); oAnswer (if any) answers each other window showing meanwhile (a file or
    ''' colour dialog). No message box may show.
    ''' </summary>
    Private Shared Sub InDialog(Of T As Form)(ByVal oButton As Button, ByVal oUser As Action(Of T), Optional ByVal oAnswer As Action(Of Form) = Nothing)
        Dim bDone As Boolean = False
        Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                              If TypeOf frm IsNot T Then
                                                  oAnswer?.Invoke(frm)
                                              ElseIf Not bDone Then
                                                  bDone = True
                                                  frm.BeginInvoke(New Action(Sub() oUser(CType(frm, T))))
                                              End If
                                          End Sub,
                                          Sub()
                                              oButton.PerformClick()
                                              Tick(gfrmMain.MainTimer)
                                          End Sub))
    End Sub

    ''' <summary>Zeitgrafik > Options: Durchsuchen chooses sFile in the file dialog, then oUser acts in the options.</summary>
    Private Shared Sub OptionsOnFile(ByVal sFile As String, ByVal oUser As Action(Of frmGraphOptions))
        InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions, Sub(frm)
                                                              frm.cmdRecBrowse.PerformClick()
                                                              oUser(frm)
                                                          End Sub, Sub(frm) FileMenuTests.EnterFileName(frm, sFile))
    End Sub

    ''' <summary>The user of a colour dialog: types the red, green and blue of oColor (as keys, then the text) and takes it.</summary>
    Private Shared Sub ChooseColor(ByVal frm As Form, ByVal oColor As Drawing.Color)
        ' Mono's colour dialog: hue, saturation and brightness, then red, green and blue.
        Dim txtBoxes As List(Of TextBox) = OnlineToolTests.AllControls(frm).OfType(Of TextBox)().ToList()
        If frm.GetType().Name <> "DialogForm" Or txtBoxes.Count <> 6 Then Exit Sub
        For Each oPart In {(txtBoxes(3), oColor.R), (txtBoxes(4), oColor.G), (txtBoxes(5), oColor.B)}
            TypeKey(oPart.Item1, CStr(oPart.Item2)(0))
            oPart.Item1.Text = CStr(oPart.Item2)
        Next
        OnlineToolTests.AllControls(frm).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    ''' <summary>
    ''' Zeitgrafik: a curve typed into the grid shows the unit's value as the graph runs. Clear
    ''' starts a stopped graph online and keeps a running one (curves a former session saved start
    ''' at opening).
    ''' </summary>
    <Fact>
    Public Sub TimeGraphShowsTheUnitsValueOfItsCurve()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    EnterNumbers(gfrmGraphT.FlxParams, 1)
                    gfrmGraphT.cmdClear.PerformClick()
                    Tick(gfrmMain.MainTimer)
                    Assert.Equal({"1500.0"}, Column(gfrmGraphT.FlxParams, frmGraphT.eFlxGrid1.eValue, 1))
                End Sub, 1)
    End Sub

    ''' <summary>Zeitgrafik and X-Y-Grafik: a click on the pen of a (Y) curve typed in opens the curve menu.</summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub CurvePenOpensTheCurveMenu(ByVal bTimeGraph As Boolean)
        RunMenu(oOnline, Function() If(bTimeGraph, gfrmMain.MenuItemGrafikT, gfrmMain.MenuItemGrafikX),
                Sub()
                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(bTimeGraph, gfrmGraphT.FlxParams, gfrmGraphX.FlxParams)
                    Dim oMenu As ContextMenuStrip = If(bTimeGraph, gfrmGraphT.ContextMenuCurve, gfrmGraphX.ContextMenuCurve)
                    EnterNumbers(flx, 1, 3)
                    PressCell(flx, 2, 0, MouseButtons.Left)
                    Assert.True(oMenu.Visible)
                    oMenu.Close()
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik and X-Y-Grafik, the list's context menu (right click on a curve): Copy puts the
    ''' curve's row on the clipboard, Select all selects the rows, Delete empties them, Paste puts in
    ''' the numbers copied from a parameter list.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GraphListMenuActsOnTheList(ByVal bTimeGraph As Boolean)
        RunMenu(oOnline, Function() If(bTimeGraph, gfrmMain.MenuItemGrafikT, gfrmMain.MenuItemGrafikX),
                Sub()
                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(bTimeGraph, gfrmGraphT.FlxParams, gfrmGraphX.FlxParams)
                    Dim oMenu As ContextMenuStrip = If(bTimeGraph, gfrmGraphT.cmGrid, gfrmGraphX.cmGrid)
                    EnterNumbers(flx, 1, 3)
                    PressCell(flx, 2, 2, MouseButtons.Right)
                    Assert.True(oMenu.Visible)
                    oMenu.Items("MenuItemCopy").PerformClick()
                    Assert.StartsWith("3" & vbTab & "Battery voltage", Clipboard.GetText())
                    PressCell(flx, 1, 2, MouseButtons.Right)
                    oMenu.Items("MenuItemSelectAll").PerformClick()
                    Assert.All(Enumerable.Range(1, flx.Rows.Count - 1), Sub(r) Assert.True(flx.Rows(r).Selected))
                    PressCell(flx, 1, 2, MouseButtons.Right)
                    oMenu.Items("MenuItemDel").PerformClick()
                    Assert.Equal(New String() {Nothing, Nothing}, Column(flx, flx.Cols("Number").Index, 2))
                    sListBuffer = "100" & vbCrLf & "101"
                    PressCell(flx, 1, 2, MouseButtons.Right)
                    oMenu.Items("MenuItemPaste").PerformClick()
                    Assert.Equal({"100", "101"}, Column(flx, flx.Cols("Number").Index, 2))
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik: a time base typed before the recording (1 s) scrolls a recording of over a
    ''' second in steps of its grid (0.1 s), the scroll bar at the recording's last whole second.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphTypedTimeBaseScrollsTheRecording()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    EnterNumbers(gfrmGraphT.FlxParams, 1)
                    gfrmGraphT.txtTimeBase.Text = "1"
                    TypeKey(gfrmGraphT.txtTimeBase, ChrW(13))
                    gfrmGraphT.cmdClear.PerformClick()
                    Dim oWatch As Stopwatch = Stopwatch.StartNew()
                    Do
                        Tick(gfrmMain.MainTimer)
                        Threading.Thread.Sleep(20)
                    Loop Until oWatch.ElapsedMilliseconds > 1500
                    gfrmGraphT.cmdStart.PerformClick()
                    Tick(gfrmMain.MainTimer)
                    Assert.True(gfrmGraphT.HScrollGraph.Visible)
                    Assert.Equal({10, 14}, {gfrmGraphT.HScrollGraph.Value, gfrmGraphT.HScrollGraph.Maximum})
                End Sub, 1)
    End Sub

    ''' <summary>Zeitgrafik > Options: a record database chosen, "show in viewer" opens the record viewer on it.</summary>
    <Fact>
    Public Sub TimeGraphOptionsShowTheChosenRecordDatabaseInTheViewer()
        Dim sRec As String = RecFile()
        Dim sDB As String = Path.ChangeExtension(sRec, ".recdb")
        sFileDlg(30).sPath = Path.GetDirectoryName(sRec) & Path.DirectorySeparatorChar : sFileDlg(30).sFileName = Path.GetFileName(sRec)
        sFileDlg(31).sPath = sFileDlg(30).sPath : sFileDlg(31).sFileName = Path.GetFileName(sDB)
        Try
            Assert.Equal(-1S, modWait.DoConvertRecToDB())
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        ' No record viewer open, as at the start (a viewer disposed unclosed, as DBViewerTests
                        ' leaves it, keeps the flag on: Mono raises no FormClosed on Dispose).
                        bDBViewerActive = False
                        OptionsOnFile(sDB, Sub(frm) frm.cmdRecLoadData2.PerformClick())
                        Assert.True(gfrmDBViewer IsNot Nothing AndAlso gfrmDBViewer.Visible)
                        Assert.Equal("replay", gfrmDBViewer.flxInfo(gfrmDBViewer.flxInfo.Rows.Count - 1, "Comment"))
                    End Sub)
        Finally
            Data.SQLite.SQLiteConnection.ClearAllPools()
            File.Delete(sRec)
            File.Delete(sDB)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Options: a recorder file chosen, Animation at ten times real speed, Load: the
    ''' samples appear over time (the 10 s recording in about a second), the voltage curve's line
    ''' at 8.5 s only after a while.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphOptionsReplayTheChosenRecording()
        Dim sRec As String = RecFile()
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        Dim oWatch As Stopwatch = Nothing
                        OptionsOnFile(sRec, Sub(frm)
                                                Raise(frm.chkRecAnimation, "OnClick")
                                                frm.udRealTimeFactor.Value = 10
                                                oWatch = Stopwatch.StartNew()
                                                frm.cmdRecLoadData.PerformClick()
                                            End Sub)
                        Dim lColor As Integer = gfrmGraphT.FlxParams.Rows(2).Style.ForeColor.ToArgb()
                        Dim oDrawn As Func(Of Boolean) = Function()
                                                             Dim bmp As Drawing.Bitmap = gfrmGraphT.picGraph2.Image
                                                             Return Enumerable.Range(0, bmp.Height).Any(Function(y) bmp.GetPixel(CInt(bmp.Width * 0.85), y).ToArgb() = lColor)
                                                         End Function
                        Assert.False(oDrawn())
                        Do Until oDrawn() Or oWatch.ElapsedMilliseconds > 10000
                            Tick(gfrmMain.MainTimer)
                        Loop
                        Assert.InRange(oWatch.ElapsedMilliseconds, 800, 5000)
                    End Sub)
        Finally
            File.Delete(sRec)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Trigger: a level that is no number is refused (the box shows the level before),
    ''' a number is taken: the trigger window opened again shows it.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphTriggerTakesANumberAsLevel()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    Dim sShown As New List(Of String)
                    EnterNumbers(gfrmGraphT.FlxParams, 1)
                    InDialog(Of frmSetTrigger)(gfrmGraphT.cmdTrigger, Sub(frm)
                                                                         For Each sLevel As String In {"-", "1200"}
                                                                             frm.txtLevel.Text = sLevel
                                                                             TypeKey(frm.txtLevel, ChrW(13))
                                                                             sShown.Add(frm.txtLevel.Text)
                                                                         Next
                                                                         frm.cmdClose.PerformClick()
                                                                     End Sub)
                    InDialog(Of frmSetTrigger)(gfrmGraphT.cmdTrigger, Sub(frm)
                                                                         sShown.Add(frm.txtLevel.Text)
                                                                         frm.cmdClose.PerformClick()
                                                                     End Sub)
                    Assert.Equal({"0", "1200", "1200"}, sShown)
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik and X-Y-Grafik: Unlock frees the window from the main window, Lock puts it back;
    ''' the curve typed in stays in both.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GraphWindowUnlocksAndLocksAgain(ByVal bTimeGraph As Boolean)
        RunMenu(oOnline, Function() If(bTimeGraph, gfrmMain.MenuItemGrafikT, gfrmMain.MenuItemGrafikX),
                Sub()
                    Dim frm As Form = If(bTimeGraph, CType(gfrmGraphT, Form), gfrmGraphX)
                    Dim cmdLock As Button = If(bTimeGraph, gfrmGraphT.cmdLock, gfrmGraphX.cmdlock)
                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(bTimeGraph, gfrmGraphT.FlxParams, gfrmGraphX.FlxParams)
                    Try
                        EnterNumbers(flx, 1)
                        cmdLock.PerformClick()
                        Assert.False(frm.IsMdiChild)
                        Assert.True(frm.Visible)
                        Assert.Equal({"1"}, Column(flx, 1, 1))
                        cmdLock.PerformClick()
                        Assert.Same(gfrmMain, frm.MdiParent)
                        Assert.Equal({"1"}, Column(flx, 1, 1))
                    Finally
                        If Not frm.IsMdiChild Then frm.Close()
                    End Try
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik, a recording loaded (Options > Load): "save recording" of the graph's menu (right
    ''' click) writes its samples into the file chosen.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphSavesTheLoadedRecording()
        Dim sRec As String = RecFile()
        Dim sSaved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".rec")
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        OptionsOnFile(sRec, Sub(frm) frm.cmdRecLoadData.PerformClick())
                        Mouse(gfrmGraphT.picGraph2, "OnMouseDown", MouseButtons.Right, 50, 50)
                        Mouse(gfrmGraphT.picGraph2, "OnMouseUp", MouseButtons.Right, 50, 50)
                        Assert.True(gfrmGraphT.SaveRec.Visible)
                        Assert.Empty(FileMenuTests.AsUser(Sub(frm) FileMenuTests.EnterFileName(frm, sSaved), AddressOf gfrmGraphT.SaveRec.PerformClick))
                        Dim sLines() As String = File.ReadAllLines(sSaved)
                        Assert.Equal(21, sLines.Count(Function(s) s.Trim().EndsWith("750" & vbTab & "20")))
                    End Sub)
        Finally
            File.Delete(sRec)
            File.Delete(sSaved)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Options, "save curve parameters" writes the curves into the file chosen; after
    ''' other curves were typed in, "load curve parameters" of that file brings them back.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphOptionsSaveAndLoadTheCurveParameters()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".crv")
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        Dim oCurveParams = Sub(cmdCurveParams As Func(Of frmGraphOptions, Button)) InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions,
                                                                                                                                 Sub(frm)
                                                                                                                                     frm.tabGraphOptions.SelectedIndex = 1
                                                                                                                                     cmdCurveParams(frm).PerformClick()
                                                                                                                                 End Sub, Sub(frm) FileMenuTests.EnterFileName(frm, sFile))
                        EnterNumbers(gfrmGraphT.FlxParams, 1, 3)
                        oCurveParams(Function(frm) frm.cmdCurveParamSave)
                        EnterNumbers(gfrmGraphT.FlxParams, 100, 101)
                        oCurveParams(Function(frm) frm.cmdCurveParamLoad)
                        Tick(gfrmMain.MainTimer)
                        Assert.Equal({"1", "3"}, Column(gfrmGraphT.FlxParams, frmGraphT.eFlxGrid1.eNumber, 2))
                    End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Options after a short run: a new recorder file chosen, "save current data" writes
    ''' the graph's samples into it; "file info" then shows the file's curves.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphOptionsSaveTheCurrentDataAndShowTheFileInfo()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".rec")
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        Dim bInfoShown() As Boolean = Nothing
                        Dim sCurves() As String = Nothing
                        EnterNumbers(gfrmGraphT.FlxParams, 1)
                        gfrmGraphT.cmdClear.PerformClick()
                        For i As Integer = 1 To 5
                            Tick(gfrmMain.MainTimer)
                        Next
                        gfrmGraphT.cmdStart.PerformClick()
                        Tick(gfrmMain.MainTimer)
                        OptionsOnFile(sFile, Sub(frm)
                                                 frm.cmdSaveCurrentData.PerformClick()
                                                 bInfoShown = {frm.fraRecInfo.Visible, False}
                                                 frm.cmdGetFileInfo.PerformClick()
                                                 bInfoShown(1) = frm.fraRecInfo.Visible
                                                 sCurves = frm.lvwRecords.Items.Cast(Of ListViewItem)().Select(Function(o) o.SubItems(1).Text).ToArray()
                                                 frm.Close()
                                             End Sub)
                        Assert.True(File.ReadAllLines(sFile).Count(Function(s) s.Trim().EndsWith(vbTab & "1500")) >= 5)
                        Assert.Equal({False, True}, bInfoShown)
                        Assert.Equal({"1"}, sCurves)
                    End Sub, 1)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Options, curves: a curve colour chosen in the colour dialog colours its curve, the
    ''' curve colours copied as print colours and a print colour chosen are kept; the default colours
    ''' and default print colours bring back the program's colours.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphOptionsSetTheCurveAndPrintColours()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    Dim oGreen As Drawing.Color = Drawing.Color.FromArgb(0, 128, 0), oNavy As Drawing.Color = Drawing.Color.FromArgb(0, 0, 128)
                    Dim oColor As Drawing.Color = oGreen
                    Dim oShown As New List(Of Integer)
                    EnterNumbers(gfrmGraphT.FlxParams, 1, 3)
                    InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions, Sub(frm)
                                                                          frm.tabGraphOptions.SelectedIndex = 1
                                                                          Raise(frm.lblColor(1), "OnDoubleClick")
                                                                          frm.cmdPrintColorCopy.PerformClick()
                                                                          oColor = oNavy
                                                                          Raise(frm.lblPrintColor(2), "OnDoubleClick")
                                                                          frm.Close()
                                                                      End Sub, Sub(frm) ChooseColor(frm, oColor))
                    oShown.Add(gfrmGraphT.FlxParams.Rows(2).Style.ForeColor.ToArgb())
                    InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions, Sub(frm)
                                                                          frm.tabGraphOptions.SelectedIndex = 1
                                                                          oShown.AddRange({frm.lblPrintColor(1).BackColor.ToArgb(), frm.lblPrintColor(2).BackColor.ToArgb()})
                                                                          frm.cmdDefaultColor.PerformClick()
                                                                          frm.cmdDefaultPrintColor.PerformClick()
                                                                          oShown.Add(frm.lblPrintColor(1).BackColor.ToArgb())
                                                                          frm.Close()
                                                                      End Sub)
                    oShown.Add(gfrmGraphT.FlxParams.Rows(2).Style.ForeColor.ToArgb())
                    Assert.Equal({oGreen.ToArgb(), oGreen.ToArgb(), oNavy.ToArgb(), kPrintColor1.ToArgb(), kBrightColor1.ToArgb()}, oShown)
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik > Options, recorder: ring recording and automatic file names exclude each other;
    ''' binary recording, a buffer of 2 minutes, interval recording and a recording window with its
    ''' start go to the graph's recorder.
    ''' </summary>
    <Fact>
    Public Sub TimeGraphOptionsSetTheRecorderFlags()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    Dim bExcluded As New List(Of Boolean)
                    Dim dStart As Date = Date.Today.AddDays(2)
                    InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions, Sub(frm)
                                                                          Raise(frm.chkRingRec, "OnClick")
                                                                          Raise(frm.chkAutoFileName, "OnClick")
                                                                          bExcluded.Add(frm.chkRingRec.Checked)
                                                                          Raise(frm.chkRingRec, "OnClick")
                                                                          bExcluded.Add(frm.chkAutoFileName.Checked)
                                                                          Raise(frm.chkBinRec, "OnClick")
                                                                          frm.txtRecTimeBuffer.Text = "2"
                                                                          frm.cmbBufferUnit.SelectedIndex = 1
                                                                          Raise(frm.chkRecordingIntervall, "OnClick")
                                                                          Raise(frm.chkRecordingWindow, "OnClick")
                                                                          frm.dtPickerWindowStart.Value = dStart
                                                                          frm.Close()
                                                                      End Sub)
                    Assert.Equal({False, False}, bExcluded)
                    With sGraphOptionsT
                        Assert.Equal({True, False, True, True, True}, {.bRingRec, .bAutoFileName, .bBinRecActiv, .bRecorderIntervallOn, .bRecorderWindowOn})
                        Assert.Equal(120, .lRecTimeBuffer)
                        Assert.Equal(dStart, .sRecordingStartDate)
                    End With
                End Sub)
    End Sub

    ''' <summary>X-Y-Grafik: the X and the Y curve typed in show the unit's values as the graph runs (Clear as above).</summary>
    <Fact>
    Public Sub XYGraphShowsTheUnitsValuesOfItsCurves()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikX,
                Sub()
                    EnterNumbers(gfrmGraphX.FlxParams, 1, 3)
                    gfrmGraphX.cmdClear.PerformClick()
                    Tick(gfrmMain.MainTimer)
                    Assert.Equal({"1500.0", "24.50"}, Column(gfrmGraphX.FlxParams, frmGraphX.eColNameGraphParams.Value, 2))
                End Sub, 1, 3)
    End Sub

    ''' <summary>Übersicht: its timer shows the unit's sensor inputs (from the unit's in/out list).</summary>
    <Fact>
    Public Sub OverviewShowsTheUnitsSensorInputs()
        RunMenu(oOnline, Function() gfrmMain.MenuItemOverview,
                Sub()
                    ' the first tick starts the read, the second shows what it read
                    Tick(gfrmOverview.tmrOverview)
                    Tick(gfrmOverview.tmrOverview)
                    Assert.Equal({"Analog input 1", "2.180"}, {gfrmOverview.panSensorName(0).Caption, gfrmOverview.panSensorValue(0).Caption})
                    Assert.Equal({"PWM input 1", "42.5"}, {gfrmOverview.panSensorName(2).Caption, gfrmOverview.panSensorValue(2).Caption})
                End Sub, 3560, 3570)
    End Sub

    ''' <summary>The X and the Y values of the curve the window draws (series 1 of group 1).</summary>
    Private Shared Function CurvePoints(ByVal frm As frmCurve) As Double()()
        With frm.chaCurve.ChartGroups(1).ChartData(1)
            Return {Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.X(i))).ToArray(), Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.Y(i))).ToArray()}
        End With
    End Function

    ''' <summary>Kennlinie: the fuel limit curve's points are the unit's curve parameters.</summary>
    <Fact>
    Public Sub CurveShowsTheUnitsCurveParameters()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub() Assert.Equal({New Double() {800, 1000, 1200, 1500, 1800, 2100}, New Double() {30, 55, 75, 90, 95, 95}}, CurvePoints(frm2DCurve(0))),
                4400, 4401, 4402, 4403, 4404, 4405, 4410, 4411, 4412, 4413, 4414, 4415)
    End Sub

    ''' <summary>Kennlinie after Regler > Zugriff took full access away: the points show, greyed and locked.</summary>
    <Fact>
    Public Sub CurveWithoutFullAccessShowsItsPointsLocked()
        RunMenu(oOnline, Function()
                             bFenneVikFullAccess = False
                             GetParameterAccess(False)
                             Return gfrmMain.MenuItemCurve
                         End Function,
                Sub()
                    Assert.Equal(800.0, CurvePoints(frm2DCurve(0))(0)(0))
                    Assert.Equal(Drawing.Color.Gray, frm2DCurve(0).FlxGrd.GetCellStyle(1, 1).ForeColor)
                End Sub, 4400, 4410)
    End Sub

    ''' <summary>Messkennlinie: the measured fuel curve shows the unit's measurement at each speed point.</summary>
    <Fact>
    Public Sub MeasuredCurveShowsTheUnitsMeasurements()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMeasCurve,
                Sub() Assert.Equal({18.0, 42, 61, 76, 84, 87}, CurvePoints(frm2DCurve(1))(1)),
                3620, 3621, 3622, 3623, 3624, 3625)
    End Sub

    ''' <summary>Messkennfeld: the exhaust temperature map's grid holds the unit's measurements.</summary>
    <Fact>
    Public Sub MeasuredMapShowsTheUnitsMeasurements()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMeasMap,
                Sub()
                    With frm3DMap(1).FlxGrd
                        Assert.Equal({"320.0", "390.0", "460.0", "540.0"}, {.Item(1, 1), .Item(1, 2), .Item(2, 1), .Item(2, 2)}.Select(Function(o) CStr(o)).ToArray())
                    End With
                End Sub, 3700, 3701, 3702, 3703)
    End Sub

    ''' <summary>Ventilstrom: the main loop draws one injection's current from the unit (supply voltage over 1.5 ohm).</summary>
    <Fact>
    Public Sub ValveCurrentDrawsTheUnitsInjectionCurrent()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent.chaGraph.ChartGroups(0).ChartData(0)
                        ' a pass may find the unit's answer not yet there: the next pass reads it
                        For i As Integer = 1 To 20
                            Tick(gfrmMain.MainTimer)
                            If .PointData.Length = 200 Then Exit For
                        Next
                        Assert.Equal(200, .PointData.Length)
                        Assert.InRange(Enumerable.Range(0, 200).Max(Function(i) CDbl(.Y(i))), 15.5, 17.0)
                    End With
                End Sub)
    End Sub

End Class
