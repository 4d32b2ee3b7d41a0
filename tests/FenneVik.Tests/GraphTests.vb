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
    ''' is noted, closed and fails the test; the windows opened are closed (a box they ask on
    ''' closing, as after a failed test, is closed too, so the test ends).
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
                                  OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                           For Each frm As Form In gfrmMain.MdiChildren
                                                                               frm.Close()
                                                                           Next
                                                                       End Sub)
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
            EnterCell(flx, r, 1, CStr(lNumbers(r - 1)))
        Next
    End Sub

    ''' <summary>Types sText into cell r, lCol of the grid and presses Enter in its editor.</summary>
    Private Shared Sub EnterCell(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal lCol As Integer, ByVal sText As String)
        Assert.True(flx.StartEditing(r, lCol))
        flx.Editor.Text = sText
        flx.Editor.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(flx.Editor, {New KeyEventArgs(Keys.Enter)})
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

    ''' <summary>
    ''' Zeitgrafik and X-Y-Grafik: a click on the pen of a (Y) curve typed in opens the curve menu;
    ''' its Colour item colours the curve with the colour chosen, also after the parameter window was
    ''' closed (its form disposed, as Close leaves gfrmParametrizing).
    ''' </summary>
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
                    gfrmParametrizing = New frmParametrizing()
                    gfrmParametrizing.Dispose()
                    Assert.Empty(FileMenuTests.AsUser(Sub(frm) ChooseColor(frm, Drawing.Color.FromArgb(0, 128, 0)), AddressOf oMenu.Items("MnuCurveColor").PerformClick))
                    Assert.Equal(Drawing.Color.FromArgb(0, 128, 0).ToArgb(), flx.Rows(2).Style.ForeColor.ToArgb())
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
    ''' Zeitgrafik and X-Y-Grafik: Unlock frees the window from the main window (Fenster lists it and
    ''' brings it back when minimized), Lock puts it back; the curve typed in stays in both.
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
                        ' Fenster lists the free window; its entry brings it back once minimized
                        frm.WindowState = FormWindowState.Minimized
                        gfrmMain.MenuWindow.ShowDropDown()
                        gfrmMain.MenuWindow.DropDownItems(frm.Name).PerformClick()
                        gfrmMain.MenuWindow.HideDropDown()
                        Assert.Equal(FormWindowState.Normal, frm.WindowState)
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

    ''' <summary>
    ''' Zeitgrafik and X-Y-Grafik, the list's Paste: a buffer copied with a row that holds no number
    ''' (an empty line) puts in the numbers it holds.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GraphListPasteSkipsAnEmptyLineOfTheBuffer(ByVal bTimeGraph As Boolean)
        RunMenu(oOnline, Function() If(bTimeGraph, gfrmMain.MenuItemGrafikT, gfrmMain.MenuItemGrafikX),
                Sub()
                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(bTimeGraph, gfrmGraphT.FlxParams, gfrmGraphX.FlxParams)
                    sListBuffer = "100" & vbCrLf & vbCrLf & "101"
                    PressCell(flx, 1, 2, MouseButtons.Right)
                    Dim oMenu As ContextMenuStrip = If(bTimeGraph, gfrmGraphT.cmGrid, gfrmGraphX.cmGrid)
                    oMenu.Items("MenuItemPaste").PerformClick()
                    Assert.Equal({"100", "101"}, Column(flx, flx.Cols("Number").Index, 2))
                End Sub)
    End Sub

    ''' <summary>
    ''' Zeitgrafik: the recorder started on a file whose folder is gone stops at its first sample and
    ''' writes nothing more (no error box).
    ''' </summary>
    <Fact>
    Public Sub TimeGraphRecorderOnAFileThatCannotBeOpenedStops()
        Dim oOld As FileDlgStruct = sFileDlg(3)
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                    Sub()
                        EnterNumbers(gfrmGraphT.FlxParams, 1)
                        sFileDlg(3).sPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
                        sFileDlg(3).sFileName = "gone.rec"
                        gfrmGraphT.cmdRecorder.PerformClick()
                        For i As Integer = 1 To 3
                            Tick(gfrmMain.MainTimer)
                        Next
                        Assert.Equal(sLanguage(11), gfrmGraphT.cmdRecorder.Text)
                    End Sub)
        Finally
            sFileDlg(3) = oOld
        End Try
    End Sub

    ''' <summary>Zeitgrafik > Options, curves: the default colours give every curve the colour of its swatch.</summary>
    <Fact>
    Public Sub TimeGraphOptionsDefaultColoursMatchTheirSwatches()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    Dim lSwatch() As Integer = Nothing
                    InDialog(Of frmGraphOptions)(gfrmGraphT.cmdOptions, Sub(frm)
                                                                          frm.tabGraphOptions.SelectedIndex = 1
                                                                          frm.cmdDefaultColor.PerformClick()
                                                                          lSwatch = Enumerable.Range(0, 20).Select(Function(i) Drawing.ColorTranslator.ToOle(frm.lblColor(i).BackColor)).ToArray()
                                                                          frm.Close()
                                                                      End Sub)
                    Assert.Equal(lSwatch, lCurveColor.Take(20).ToArray())
                End Sub)
    End Sub

    ''' <summary>X-Y-Grafik > Options: a click on the record list where no record is does nothing (no error box).</summary>
    <Fact>
    Public Sub XYGraphOptionsClickBesideTheRecordsDoesNothing()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikX,
                Sub()
                    InDialog(Of frmGraphOptions)(gfrmGraphX.cmdOptions, Sub(frm)
                                                                          Mouse(frm.lvwRecords, "OnMouseDown", MouseButtons.Left, 5, frm.lvwRecords.ClientSize.Height - 5)
                                                                          frm.Close()
                                                                      End Sub)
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

    ''' <summary>X-Y-Grafik > Drucken, once curves are drawn: the report renders and the print window opens without an error box.</summary>
    <Fact>
    Public Sub XYGraphPrintOpensThePrintWindow()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikX,
                Sub()
                    EnterNumbers(gfrmGraphX.FlxParams, 1, 3)
                    gfrmGraphX.cmdClear.PerformClick()
                    TickUntil(Function() CInt(GetType(frmGraphX).GetField("lAktSavePos", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(gfrmGraphX)) > 1)
                    Dim bShown As Boolean
                    Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                                          If TypeOf frm Is frmPrint Then bShown = True : frm.Close()
                                                      End Sub, Sub() gfrmGraphX.cmdPrint.PerformClick()))
                    Assert.True(bShown)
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

    ''' <summary>
    ''' Kennlinie > Einfügen: not offered on the first point; with the 1000 rpm column selected the
    ''' new point goes before it, halfway to the point before (the questions of the linked curve and
    ''' of the last point lost taken as Yes, as in command mode), and Send writes it to the unit
    ''' (which gets its curve back after).
    ''' </summary>
    <Fact>
    Public Sub CurveInsertPutsThePointHalfwayToThePreviousBeforeTheSelectedAndSendsIt()
        Dim lNumbers() As Integer = {4401, 4402, 4403, 4404, 4405, 4411, 4412, 4413, 4414, 4415}
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    Dim fOld() As Double = lNumbers.Select(Function(l) OnlineToolTests.UnitValue(l)).ToArray()
                    bInCommandMode = True
                    Try
                        With frm2DCurve(0)
                            .cmdEditValues.PerformClick()
                            .FlxGrd.Select(1, 1)
                            Assert.False(.cmdInsert.Enabled)
                            .FlxGrd.Select(1, 2)
                            .cmdInsert.PerformClick()
                            .cmdSendData.PerformClick()
                        End With
                        Assert.Equal({New Double() {800, 900, 1000, 1200, 1500, 1800}, New Double() {30, 42.5, 55, 75, 90, 95}}, CurvePoints(frm2DCurve(0)))
                        Assert.Equal({900.0, 1000.0, 42.5, 55.0}, {4401, 4402, 4411, 4412}.Select(Function(l) OnlineToolTests.UnitValue(l)))
                    Finally
                        bInCommandMode = False
                        For i As Integer = 0 To lNumbers.Length - 1
                            SetValue(lNumbers(i), fOld(i))
                        Next
                    End Try
                End Sub)
    End Sub

    ''' <summary>The 3D chart of the Kennfeld window.</summary>
    Private Shared Function MapChart() As C1.Win.C1Chart3D.C1Chart3D
        Return CType(frm3DMap(0).Controls.Find("Chrt3D", True)(0), C1.Win.C1Chart3D.C1Chart3D)
    End Function

    ''' <summary>The pixels of oControl as it draws itself, counted where bCount holds.</summary>
    Private Shared Function Pixels(ByVal oControl As Control, ByVal bCount As Func(Of Drawing.Color, Boolean)) As Integer
        Using oBitmap As New Drawing.Bitmap(oControl.Width, oControl.Height)
            oControl.DrawToBitmap(oBitmap, New Drawing.Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
            Return (From x In Enumerable.Range(0, oBitmap.Width) From y In Enumerable.Range(0, oBitmap.Height) Where bCount(oBitmap.GetPixel(x, y))).Count()
        End Using
    End Function

    ''' <summary>
    ''' Kennfeld: Gittermodus draws the map as the mesh of its grid lines instead of the filled
    ''' surface; Eckpunkte marks its used points (7 x 7 pixels each): 3 x 2, as the row at the
    ''' load's largest value counts as free (GetUsedPointsY).
    ''' </summary>
    <Fact>
    Public Sub MapGridModeDrawsTheMeshAndCornerPointsMarkThePoints()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    Dim frm As frmMap = frm3DMap(0)
                    Dim oChart As Control = MapChart()
                    Dim bWhite As Func(Of Drawing.Color, Boolean) = Function(c) c.ToArgb() = Drawing.Color.White.ToArgb()
                    Dim bBlack As Func(Of Drawing.Color, Boolean) = Function(c) c.ToArgb() = Drawing.Color.Black.ToArgb()
                    Dim lFilled As Integer = Pixels(oChart, bWhite)
                    frm.chkGridMode.CheckState = CheckState.Checked
                    Assert.InRange(Pixels(oChart, bWhite) - lFilled, oChart.Width * oChart.Height \ 3, Integer.MaxValue)
                    frm.chkGridMode.CheckState = CheckState.Unchecked
                    Assert.Equal(0, Pixels(oChart, bBlack))
                    frm.chkCornerPoints.CheckState = CheckState.Checked
                    Assert.Equal(6 * 49, Pixels(oChart, bBlack))
                    frm.chkCornerPoints.CheckState = CheckState.Unchecked
                End Sub)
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

    ''' <summary>
    ''' Kennlinie: the curve chosen in the list shows the unit's points; Delete Line (the second
    ''' point selected in the table, its editor open there) takes that point out of the chart and the
    ''' table, Back to Old Value brings the unit's points back. The first curve is chosen again after
    ''' (the window keeps it for its next start).
    ''' </summary>
    <Fact>
    Public Sub CurveSelectDeleteAndReloadShowTheChosenCurve()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    Dim fPoints()() As Double = {New Double() {0.5, 1.833, 3.167, 4.5}, New Double() {0, 3.33, 6.67, 10}}
                    With frm2DCurve(0)
                        .cmbCurve.SelectedIndex = .cmbCurve.FindStringExact("Analog input 1 linearisation")
                        Assert.Equal(fPoints, CurvePoints(frm2DCurve(0)))
                        .cmdEditValues.PerformClick()
                        .FlxGrd.Select(1, 2)
                        Assert.NotNull(.FlxGrd.Editor)
                        ' the mouse pressed on Delete Line takes the focus from the editor, its release clicks
                        .cmdDelete.Focus()
                        .cmdDelete.PerformClick()
                        Assert.Equal({New Double() {0.5, 3.167, 4.5}, New Double() {0, 6.67, 10}}, CurvePoints(frm2DCurve(0)))
                        Assert.Equal({"0.500", "3.167", "4.500"}, Enumerable.Range(1, 3).Select(Function(c) CStr(.FlxGrd(1, c))))
                        .cmdReload.PerformClick()
                        Assert.Equal(fPoints, CurvePoints(frm2DCurve(0)))
                        .cmbCurve.SelectedIndex = .cmbCurve.FindStringExact("Fuel limit curve")
                    End With
                End Sub)
    End Sub

    ''' <summary>Kennlinie, Anzeige-Stil: each style chosen sets the chart type of the curve (the first style again after).</summary>
    <Fact>
    Public Sub CurveStyleSetsTheChartType()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    With frm2DCurve(0)
                        Dim oTypes As New List(Of (C1.Win.C1Chart.Chart2DTypeEnum, Boolean))
                        For i As Integer = .cmbGraphikStyle.Items.Count - 1 To 0 Step -1
                            .cmbGraphikStyle.SelectedIndex = i
                            oTypes.Add((.chaCurve.ChartGroups(1).ChartType, .chaCurve.ChartGroups(1).Use3D))
                        Next
                        ' the styles listed: step, 2D bars, 3D bars
                        Assert.Equal({(C1.Win.C1Chart.Chart2DTypeEnum.Bar, True), (C1.Win.C1Chart.Chart2DTypeEnum.Bar, False), (C1.Win.C1Chart.Chart2DTypeEnum.Step, False)}, oTypes)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Kennlinie and Kennfeld, Daten direkt an Regler: a value typed into the table reaches the unit
    ''' at once, without Send, whether Enter takes it or a click on the next cell leaves it; the
    ''' table shows all its columns, so a click reaches each cell (the unit gets its value back after).
    ''' </summary>
    <Fact>
    Public Sub CurveAndMapDirectToUnitSendEachTypedValue()
        For Each oCase In {(Function() gfrmMain.MenuItemCurve, 4411, 2, 2), (Function() gfrmMain.MenuItemMap, 4460, 1, 1)}
            RunMenu(oOnline, oCase.Item1,
                    Sub()
                        Dim frm As Form = gfrmMain.MdiChildren.First(Function(f) TypeOf f Is frmCurve Or TypeOf f Is frmMap)
                        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(frm.Controls.Find("FlxGrd", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                        Dim cmdEditValues As Button = CType(frm.Controls.Find("cmdEditValues", True)(0), Button)
                        Dim fOld As Double = OnlineToolTests.UnitValue(oCase.Item2)
                        Try
                            cmdEditValues.PerformClick()
                            ' the table holds its columns at their width, within its frame, so a click reaches each cell
                            Dim lRight As Integer = flx.Cols.Cast(Of C1.Win.C1FlexGrid.Column)().Sum(Function(c) c.Width)
                            Assert.Equal(lRight, flx.Cols(flx.Cols.Count - 1).Right)
                            Assert.InRange(flx.Left + lRight, flx.Left + 1, Math.Min(flx.Left + flx.ClientSize.Width, flx.Parent.ClientSize.Width))
                            CType(frm.Controls.Find("chkDirectToGovernor", True)(0), CheckBox).CheckState = CheckState.Checked
                            EnterCell(flx, oCase.Item3, oCase.Item4, "12.5")
                            Assert.Equal(12.5, OnlineToolTests.UnitValue(oCase.Item2))
                            ' a click on the cell opens its editor, a click on the next cell leaves it
                            PressCell(flx, oCase.Item3, oCase.Item4, MouseButtons.Left)
                            For Each cKey As Char In "7.5"
                                TypeKey(flx.Editor, cKey)
                            Next
                            flx.Editor.Text = "7.5"
                            PressCell(flx, oCase.Item3, oCase.Item4 + 1, MouseButtons.Left)
                            Assert.Equal(7.5, OnlineToolTests.UnitValue(oCase.Item2))
                        Finally
                            SetValue(oCase.Item2, fOld)
                        End Try
                    End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Kennfeld: the map chosen in the list fills the table with the unit's values (the first map
    ''' chosen again after, as the window keeps it for its next start).
    ''' </summary>
    <Fact>
    Public Sub MapSelectShowsTheChosenMapsValues()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    With frm3DMap(0)
                        .cmbMap.SelectedIndex = .cmbMap.FindStringExact("Injection timing corners")
                        Assert.Equal({"800", "2000", "8.0", "13.0", "10.0", "19.0"}, {.FlxGrd(0, 1), .FlxGrd(0, 2), .FlxGrd(1, 1), .FlxGrd(1, 2), .FlxGrd(2, 1), .FlxGrd(2, 2)}.Select(Function(o) CStr(o)))
                        Assert.Equal(3, .FlxGrd.Cols.Count)
                        .cmbMap.SelectedIndex = .cmbMap.FindStringExact("Injection timing map")
                        Assert.Equal(4, .FlxGrd.Cols.Count)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Kennfeld toolbar: the rotation buttons turn the view 2 degrees, Rotate turns it on the
    ''' window's timer until pressed again (printing locked meanwhile), Default brings the first
    ''' view back; a level entry of the contour menus zones the map in its number of levels, the
    ''' contour menu's first entry takes the zones off.
    ''' </summary>
    <Fact>
    Public Sub MapToolbarRotatesAndSetsTheContour()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    Dim oChart As C1.Win.C1Chart3D.C1Chart3D = MapChart()
                    Dim tlb As ToolBar = CType(frm3DMap(0).Controls.Find("tlbChart", True)(0), ToolBar)
                    Dim oPress As Action(Of Integer) = Sub(i) GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tlb, {New ToolBarButtonClickEventArgs(tlb.Buttons(i))})
                    With oChart.ChartArea.View
                        oPress(2)
                        oPress(5)
                        Assert.Equal({150.0, 81.0}, {.RotationZ, .RotationX})
                        oPress(8)
                        Assert.False(frm3DMap(0).cmdPrint.Enabled)
                        Dim oWatch As Stopwatch = Stopwatch.StartNew()
                        Do While .RotationZ = 150 And oWatch.ElapsedMilliseconds < 5000
                            Application.DoEvents()
                        Loop
                        oPress(8)
                        Assert.True(frm3DMap(0).cmdPrint.Enabled)
                        Dim fStopped As Double = .RotationZ
                        Assert.InRange(fStopped, 0.0, 148.0)
                        oPress(0)
                        Assert.Equal({148.0, 79.0}, {.RotationZ, .RotationX})
                    End With
                    With oChart.ChartGroups(0).Contour
                        tlb.Buttons(11).DropDownMenu.MenuItems(2).PerformClick()
                        Assert.Equal((True, 20), (.IsZoned, .NumLevels))
                        tlb.Buttons(10).DropDownMenu.MenuItems(0).PerformClick()
                        Assert.False(.IsZoned)
                    End With
                End Sub)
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

    ''' <summary>
    ''' Passes of the program's main loop (frmMain.MainTimer) until bDone, at most 20: a pass may
    ''' find the unit's answer not yet there, the next pass reads it.
    ''' </summary>
    Private Shared Sub TickUntil(ByVal bDone As Func(Of Boolean))
        For i As Integer = 1 To 20
            Tick(gfrmMain.MainTimer)
            If bDone() Then Exit For
        Next
    End Sub

    ''' <summary>Ventilstrom: the main loop draws one injection's current from the unit (supply voltage over 1.5 ohm).</summary>
    <Fact>
    Public Sub ValveCurrentDrawsTheUnitsInjectionCurrent()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent.chaGraph.ChartGroups(0).ChartData(0)
                        TickUntil(Function() .PointData.Length = 200)
                        Assert.Equal(200, .PointData.Length)
                        Assert.InRange(Enumerable.Range(0, 200).Max(Function(i) CDbl(.Y(i))), 15.5, 17.0)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Ventilstrom, on a drawn injection: Referenz keeps a copy of the curve; Gradient draws its
    ''' slope (dI/dt between neighbouring samples) on the right axis; Einspritzwerte and Timing
    ''' show their series, the timing mark at the unit's fly time of bank A cylinder 1 (5510);
    ''' unchecked, each hides its series again. Auflösung 4 asks the unit for sample steps of 20 µs
    ''' times 5, which the next injection drawn shows (the resolution set back after).
    ''' </summary>
    <Fact>
    Public Sub ValveCurrentShowsReferenceGradientInjectValuesTimingAndResolution()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent
                        Dim oCurve As C1.Win.C1Chart.ChartDataSeries = .chaGraph.ChartGroups(0).ChartData(0)
                        TickUntil(Function() oCurve.PointData.Length = 200)
                        Dim fY() As Double = Enumerable.Range(0, 200).Select(Function(i) CDbl(oCurve.Y(i))).ToArray()
                        For Each oBox As CheckBox In {.chkShowReference, .chkCurrentGradient, .chkShowInjectValues, .chkShowTiming}
                            oBox.CheckState = CheckState.Checked
                        Next
                        With .chaGraph.ChartGroups(0).ChartData(5)
                            Assert.Equal(fY, Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.Y(i))))
                        End With
                        With .chaGraph.ChartGroups(1).ChartData(0)
                            Assert.Equal(199, .PointData.Length)
                            Assert.Equal((fY(1) - fY(0)) / (CDbl(oCurve.X(1)) - CDbl(oCurve.X(0))), CDbl(.Y(0)), 6)
                        End With
                        Assert.Equal(1.2, CDbl(.chaGraph.ChartGroups(0).ChartData(4).X(0)))
                        Dim oShown() As C1.Win.C1Chart.ChartDataSeries = {.chaGraph.ChartGroups(0).ChartData(1), .chaGraph.ChartGroups(0).ChartData(4), .chaGraph.ChartGroups(0).ChartData(5), .chaGraph.ChartGroups(1).ChartData(0)}
                        Assert.All(oShown, Sub(s) Assert.Equal(C1.Win.C1Chart.SeriesDisplayEnum.Show, s.Display))
                        For Each oBox As CheckBox In {.chkShowReference, .chkCurrentGradient, .chkShowInjectValues, .chkShowTiming}
                            oBox.CheckState = CheckState.Unchecked
                        Next
                        Assert.All(oShown, Sub(s) Assert.Equal(C1.Win.C1Chart.SeriesDisplayEnum.Hide, s.Display))
                        Dim lOld As Decimal = .udSampleResolution.Value
                        Try
                            .udSampleResolution.Value = 4
                            TickUntil(Function() CDbl(oCurve.X(1)) = 0.1)
                            Assert.Equal(0.1, CDbl(oCurve.X(1)))
                        Finally
                            .udSampleResolution.Value = lOld
                        End Try
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' X-Y-Grafik > Options, a recording loaded, every curve hidden (list menu "hide all"): Drucken
    ''' opens the print window, the X axis titled with the recording's X parameter.
    ''' </summary>
    <Fact>
    Public Sub XYGraphPrintsALoadedRecordingWithItsCurvesHidden()
        Dim sRec As String = RecFile()
        Try
            RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikX,
                    Sub()
                        Tick(gfrmMain.MainTimer)
                        InDialog(Of frmGraphOptions)(gfrmGraphX.cmdOptions, Sub(frm)
                                                                              frm.cmdRecBrowse.PerformClick()
                                                                              frm.cmdRecLoadData.PerformClick()
                                                                          End Sub, Sub(frm) FileMenuTests.EnterFileName(frm, sRec))
                        gfrmGraphX.mnuHideAll.PerformClick()
                        Dim bShown As Boolean
                        Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                                              If TypeOf frm Is frmPrint Then bShown = True : frm.Close()
                                                          End Sub, AddressOf gfrmGraphX.cmdPrint.PerformClick))
                        Assert.True(bShown)
                        Assert.Equal("1 Engine speed, [ rpm ]", gfrmGraphX.chCurveX.ChartArea.AxisX.Text)
                    End Sub)
        Finally
            File.Delete(sRec)
        End Try
    End Sub

    ''' <summary>
    ''' Zeitgrafik and X-Y-Grafik > Options: a recording of parameters that the unit does not have
    ''' (the list shows no unit for them) loaded, Drucken opens the print window without an error.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GraphPrintsALoadedRecordingOfParametersTheUnitLacks(ByVal bTimeGraph As Boolean)
        Dim sData = Enumerable.Range(0, 21).Select(Function(i) (i / 2).ToString("0.000", Globalization.CultureInfo.InvariantCulture) & vbTab & CStr(100 + i) & vbTab & "20")
        Dim sRec As String = FileMenuTests.TempFile(".rec", {"[RecordingTime]", "#2024-01-02#, #10:00:00#", "[Comment]", "replay", "[RecordingStart]", Space(12), "[Parameter]",
                                                             "60000,""Fuel rate"",""l/h"",0,200,0,200,""0.0""", "60001,""Fuel temperature"",""C"",0,100,0,100,""0.0""", "[Data]"}.Concat(sData).Concat({"[TotalTime]", "10.000"}).ToArray())
        Try
            RunMenu(oOnline, Function() If(bTimeGraph, gfrmMain.MenuItemGrafikT, gfrmMain.MenuItemGrafikX),
                    Sub()
                        Tick(gfrmMain.MainTimer)
                        InDialog(Of frmGraphOptions)(If(bTimeGraph, gfrmGraphT.cmdOptions, gfrmGraphX.cmdOptions), Sub(frm)
                                                                                                                      frm.cmdRecBrowse.PerformClick()
                                                                                                                      frm.cmdRecLoadData.PerformClick()
                                                                                                                  End Sub, Sub(frm) FileMenuTests.EnterFileName(frm, sRec))
                        Dim bShown As Boolean
                        Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                                              If TypeOf frm Is frmPrint Then bShown = True : frm.Close()
                                                          End Sub, AddressOf If(bTimeGraph, gfrmGraphT.cmdPrint, gfrmGraphX.cmdPrint).PerformClick))
                        Assert.True(bShown)
                    End Sub)
        Finally
            File.Delete(sRec)
        End Try
    End Sub

End Class
