Imports System.Reflection
Imports FenneVik

''' <summary>
''' Menus Options and Info through frmMain's menu items, online on the device stand-in where the
''' job needs the unit. What a test's windows save goes to a registry key of its own (an instance
''' key, as a second program instance has), removed after the test.
''' </summary>
Public Class OptionsToolTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oOnline As OnlineToolTests
    Private ReadOnly sOldInstanceKey As String = sInstanceRegKey

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
        sInstanceRegKey = "FenneVik 2000\Instance Tests " & Guid.NewGuid().ToString("N")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & sInstanceRegKey, False)
        sInstanceRegKey = sOldInstanceKey
    End Sub

    Private Shared Sub RunInProgram(ByVal oTest As Action)
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c), oTest)
    End Sub

    ''' <summary>
    ''' Runs oClick (a click) and answers the modal window of type T it opens with oUser and its
    ''' message boxes with sAnswers, as a user would (OnlineToolTests.AnswerBoxes); the boxes' texts.
    ''' </summary>
    Friend Shared Function ClickAndAnswer(Of T As Form)(ByVal oClick As Action, ByVal oUser As Action(Of T), ByVal ParamArray sAnswers() As String) As List(Of String)
        Return OnlineToolTests.AnswerBoxes(Sub()
                                               Dim frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                               If frm IsNot Nothing Then oUser(frm)
                                           End Sub, oClick, sAnswers)
    End Function

    ''' <summary>In the program, clicks the menu item oItem names and returns what oRead reads from the modal window of type T it opens, which then closes.</summary>
    Private Shared Function ReadDialog(Of T As Form)(ByVal oItem As Func(Of ToolStripItem), ByVal oRead As Func(Of T, String())) As String()
        Dim sRead() As String = Nothing
        RunInProgram(Sub() ClickAndAnswer(Of T)(AddressOf oItem().PerformClick, Sub(frm)
                                                              sRead = oRead(frm)
                                                              frm.Close()
                                                          End Sub))
        Return sRead
    End Function

    ''' <summary>
    ''' Online with the main window shown (ErrorWindowTests.RunShown): clicks the menu item oItem
    ''' names, runs oCheck on the child window of type T it opened, then closes that window.
    ''' </summary>
    Private Sub CheckChild(Of T As Form)(ByVal oItem As Func(Of ToolStripItem), ByVal oCheck As Action(Of T), ByVal ParamArray lStale() As Integer)
        ErrorWindowTests.RunShown(oOnline, Sub()
                                               oItem().PerformClick()
                                               Dim frm As T = gfrmMain.MdiChildren.OfType(Of T)().Single()
                                               Try
                                                   oCheck(frm)
                                               Finally
                                                   frm.Close()
                                                   frm.Dispose()
                                               End Try
                                           End Sub, lStale)
    End Sub

    ''' <summary>Online with the parameter lists shown (GovernorMenuTests.ShowLists): Options > Einstellungen, answered by oUser.</summary>
    Private Sub OptionsWithLists(ByVal oUser As Action(Of frmOptions))
        oOnline.RunOnline(Sub()
                              GovernorMenuTests.ShowLists()
                              Try
                                  ClickAndAnswer(Of frmOptions)(AddressOf gfrmMain.MenuItemOptions.PerformClick, oUser)
                              Finally
                                  GovernorMenuTests.CloseLists()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Options > Einstellungen on the UDP link (on the serial link the port list asks WMI): the
    ''' delay typed for the legacy protocol is the program's delay after OK and is kept for the
    ''' next start.
    ''' </summary>
    <Fact>
    Public Sub OptionsKeepTheDelayTyped()
        Dim wOldDelay As Short = wDelayTime, wOldLegacy As Short = wLegacySupport
        RunInProgram(Sub()
                         wDefComm = 6
                         Try
                             ClickAndAnswer(Of frmOptions)(AddressOf gfrmMain.MenuItemOptions.PerformClick, Sub(frm)
                                                                                         frm.chkCommLegacySupport.Checked = True
                                                                                         frm.txtDelay.Text = "17"
                                                                                         GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtDelay, {New KeyPressEventArgs(ChrW(13))})
                                                                                         frm.cmdOk.PerformClick()
                                                                                     End Sub)
                             Assert.Equal(17, CInt(wDelayTime))
                             Assert.Equal(17, CInt(GetRegistry("Options", "DelayTime", 0)))
                         Finally
                             wDefComm = 0
                             wDelayTime = wOldDelay
                             wLegacySupport = wOldLegacy
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Options > Einstellungen on the CAN wrapper link: an extended identifier with the top bit set
    ''' (80000000, above 1FFFFFFF) typed and Enter is refused; the box shows the last identifier again.
    ''' </summary>
    <Fact>
    Public Sub OptionsRefuseAnIdentifierWithTheTopBitSet()
        Dim sBefore As String = Nothing, sAfter As String = Nothing
        RunInProgram(Sub()
                         wDefComm = 5
                         Try
                             ClickAndAnswer(Of frmOptions)(AddressOf gfrmMain.MenuItemOptions.PerformClick, Sub(frm)
                                                                                         frm.chkExtendedID.Checked = True
                                                                                         sBefore = CStr(frm._txtIdentifier_0.Tag)
                                                                                         frm._txtIdentifier_0.Text = "80000000"
                                                                                         HandlerTests.Raise(frm._txtIdentifier_0, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                                                                                         sAfter = frm._txtIdentifier_0.Text
                                                                                         frm.cmdCancel.PerformClick()
                                                                                     End Sub)
                         Finally
                             wDefComm = 0
                         End Try
                     End Sub)
        Assert.NotNull(sBefore)
        Assert.Equal(sBefore, sAfter)
    End Sub

    ''' <summary>
    ''' Options > Einstellungen, Anglo-American units, online with the parameter lists shown
    ''' (GovernorMenuTests.ShowLists): ticked, the lists show value, unit and range of a pressure in
    ''' psi; unticked, in bar again.
    ''' </summary>
    <Fact>
    Public Sub AngloAmericanUnitsShowValueUnitAndRangeAlike()
        Dim sShown As New List(Of String)
        OptionsWithLists(Sub(frm)
                             Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(1)._sevList_0
                             Dim oRow As Func(Of String) = Function() String.Join(" | ", {"Value", "Unit", "Range"}.Select(Function(sCol) CStr(flx(GovernorMenuTests.RowOf(flx, 3580), sCol))))
                             frm.chkParamUnitAngloAmerican.Checked = True
                             sShown.Add(oRow())
                             frm.chkParamUnitAngloAmerican.Checked = False
                             sShown.Add(oRow())
                             frm.cmdOk.PerformClick()
                         End Sub)
        Assert.Equal({"60.92 | psi | Oil pressure sensor [0.00 .. 145.04 psi]", "4.20 | bar | Oil pressure sensor [0.00 .. 10.00 bar]"}, sShown)
    End Sub

    ''' <summary>
    ''' Options > Einstellungen, display, online with the parameter lists shown (GovernorMenuTests.ShowLists):
    ''' each check box clicked and clicked back switches its display and back: the lists' column
    ''' headers, filter row and zebra colour, the menu bar's big icons, and the bit parameters in
    ''' clear text (kept for the next start, given to the dashboard).
    ''' </summary>
    <Fact>
    Public Sub OptionsDisplayChecksSwitchTheListsAndTheMenuBar()
        Dim sShown As New List(Of String)
        ' All off before the lists are built (an earlier test's settings may have left them on).
        bListColumnHeaders = False
        bListFilterRow = False
        bBackColorZebra = False
        bMenuBar24Or16 = False
        bBitParamsInClearText = False
        WinDashboard.Dashboard.[Global].bBitParamsInClearText = False
        OptionsWithLists(Sub(frm)
                             Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                             Dim oDisplay As Func(Of String) = Function() String.Join(" ", flx.Rows(0).Visible, flx.Rows(1).Visible, frmLvwListe(0).ZebraColor.HasValue, gfrmMain.mbrMain.ImageScalingSize.Width,
                                                                                      GetRegistry("Options", "BitParamsInClearText", "none"), WinDashboard.Dashboard.[Global].bBitParamsInClearText)
                             Dim oClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                             sShown.Add(oDisplay())
                             For Each chk As CheckBox In {frm.chkColumnHeaders, frm.chkFilterRow, frm.chkListZebra, frm.chkMenuBarBigIcon, frm.chkBitParamsInClearText}
                                 oClick.Invoke(chk, {EventArgs.Empty})
                                 sShown.Add(oDisplay())
                                 oClick.Invoke(chk, {EventArgs.Empty})
                             Next
                             sShown.Add(oDisplay())
                             frm.cmdCancel.PerformClick()
                         End Sub)
        Assert.Equal({"False False False 20 none False", "True False False 20 none False", "False True False 20 none False", "False False True 20 none False",
                      "False False False 24 none False", "False False False 16 1 True", "False False False 16 0 False"}, sShown)
    End Sub

    ''' <summary>
    ''' Options > Einstellungen, fonts, online with the parameter lists shown (GovernorMenuTests.ShowLists):
    ''' 12 points picked in the font dialog of the list font (Liste page) and of the desktop font
    ''' (Allgemein page) become the lists' and the windows' font; OK keeps them.
    ''' </summary>
    <Fact>
    Public Sub OptionsFontsPickedBecomeTheListAndDesktopFonts()
        Dim sShown As New List(Of String)
        Dim wStep As Integer = 0
        oOnline.RunOnline(Sub()
                              GovernorMenuTests.ShowLists()
                              Dim oOldFont As FontStruct = sFont, oOldDesktop As FontStruct = sDesktopFont
                              sDesktopFont = sFont
                              Try
                                  OnlineToolTests.AnswerBoxes(Sub()
                                                                  Dim frmDialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                                                                  Dim frm As frmOptions = Application.OpenForms.OfType(Of frmOptions)().FirstOrDefault(Function(f) f.Visible)
                                                                  If frmDialog IsNot Nothing Then
                                                                      Dim lstSize As ListBox = OnlineToolTests.AllControls(frmDialog).OfType(Of ListBox)().First(Function(l) l.Items.Cast(Of Object)().Any(Function(o) CStr(o) = "72"))
                                                                      lstSize.SelectedIndex = lstSize.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList().IndexOf("12")
                                                                      OnlineToolTests.AllControls(frmDialog).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                                      Exit Sub
                                                                  End If
                                                                  If frm Is Nothing Then Exit Sub
                                                                  wStep += 1
                                                                  If wStep = 1 Then
                                                                      frm.tabOptions.SelectedTab = frm.tpList
                                                                      frm.BeginInvoke(Sub() frm.cmdParamFont.PerformClick())
                                                                  ElseIf wStep = 2 Then
                                                                      sShown.Add(sFont.wSize & " " & frmLvwListe(0)._sevList_0.Font.Size)
                                                                      frm.tabOptions.SelectedTab = frm.tpAllgemein
                                                                      frm.BeginInvoke(Sub() frm.cmdDesktopFont.PerformClick())
                                                                  ElseIf wStep = 3 Then
                                                                      sShown.Add(sDesktopFont.wSize & " " & frm.Font.Size & " " & gfrmMain.Font.Size)
                                                                      frm.BeginInvoke(Sub() frm.cmdOk.PerformClick())
                                                                  End If
                                                              End Sub, AddressOf gfrmMain.MenuItemOptions.PerformClick)
                              Finally
                                  sFont = oOldFont
                                  sDesktopFont = oOldDesktop
                                  GovernorMenuTests.CloseLists()
                              End Try
                          End Sub)
        Assert.Equal({"12 12", "12 12 12"}, sShown)
    End Sub

    ''' <summary>
    ''' Options > Kurve-Aufzeichnung: engine speed entered, a file chosen (Durchsuchen), Start and
    ''' Stop; the file holds the samples the window's main loop read from the unit.
    ''' </summary>
    <Fact>
    Public Sub RecorderRecordsTheUnitsValuesIntoTheFileChosen()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "rec_" & Guid.NewGuid().ToString("N") & ".rec")
        Dim oUser As Timer = ErrorWindowTests.SaveAsTimer(sFile)
        Try
            CheckChild(Of frmRecorder)(Function() gfrmMain.MenuItemRecorder,
                                       Sub(frm)
                                           RecordEngineSpeed(frm, oUser, 5, 20)
                                           Dim sLines() As String = File.ReadAllLines(sFile)
                                           Assert.True(sLines.Count(Function(s) s.EndsWith(vbTab & "1500")) >= 5, String.Join(vbLf, sLines))
                                       End Sub, 1)
        Finally
            oUser.Dispose()
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Options > Kurve-Aufzeichnung: ring recording and automatic file names exclude each other; with
    ''' binary recording and a buffer of 2 minutes they are kept for the next start.
    ''' </summary>
    <Fact>
    Public Sub RecorderFlagsAreKeptForTheNextStart()
        Dim bExcluded As New List(Of Boolean)
        CheckChild(Of frmRecorder)(Function() gfrmMain.MenuItemRecorder,
                                   Sub(frm)
                                       GraphTests.Raise(frm.chkRingRec, "OnClick")
                                       bExcluded.Add(frm.chkAutoFileName.Checked)
                                       GraphTests.Raise(frm.chkAutoFileName, "OnClick")
                                       bExcluded.Add(frm.chkRingRec.Checked)
                                       GraphTests.Raise(frm.chkRingRec, "OnClick")
                                       GraphTests.Raise(frm.chkBinRec, "OnClick")
                                       frm.txtRecTimeBuffer.Text = "2"
                                       frm.cmbBufferUnit.SelectedIndex = 1
                                   End Sub)
        Assert.Equal({False, False}, bExcluded)
        Assert.Equal({True, False, True}, {"Ringaufzeichnung0", "AutoFileName0", "Compression0"}.Select(Function(s) CBool(GetRegistry("CurveRec", s, False))).ToArray())
        Assert.Equal(120, CInt(GetRegistry("CurveRec", "RecTimeBuffer0", 0)))
    End Sub

    ''' <summary>
    ''' Options > Kurve-Aufzeichnung: a buffer of 1 day, above the limit, is put back to the limit in
    ''' the next smaller unit (whole hours of the limit), not to the 1 read with that unit.
    ''' </summary>
    <Fact>
    Public Sub RecorderBufferAboveTheLimitKeepsTheLimit()
        Dim sShown As String = Nothing
        CheckChild(Of frmRecorder)(Function() gfrmMain.MenuItemRecorder,
                                   Sub(frm)
                                       frm.txtRecTimeBuffer.Text = "1"
                                       frm.cmbBufferUnit.SelectedIndex = 3
                                       sShown = frm.txtRecTimeBuffer.Text & " " & frm.cmbBufferUnit.SelectedIndex & " " & frm.lblRecTimeLimit.Text
                                   End Sub)
        Assert.Equal("4 2 (" & sLanguage(370) & " 298 " & sLanguage(1152) & ")", sShown)
        Assert.Equal(14400, CInt(GetRegistry("CurveRec", "RecTimeBuffer0", 0)))
    End Sub

    ''' <summary>Options > Comm Data Logger: switched on from its menu it lists the requests to the unit and the answers, switched off it says so.</summary>
    <Fact>
    Public Sub CommDataLoggerListsTheRequestsWhileOn()
        CheckChild(Of frmCommDebug)(Function() gfrmMain.MenuItemCommDebug,
                                    Sub(frm)
                                        GetValue(100, False)
                                        gfrmMain.MenuItemCommDebug.PerformClick()
                                        Dim sItems As List(Of String) = frm.lstCommDebug.Items.Cast(Of String)().ToList()
                                        Assert.False(bCommDebug)
                                        Assert.Contains(sItems, Function(s) s.Contains(" > 70 04 00 64 00 "))
                                        Assert.Contains(sItems, Function(s) s.Contains(" < 06 00 DC 05 00 00 "))
                                        Assert.Contains("Logging Stopped", sItems.Last())
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Options > Show Memory: the window shows the unit's memory from address 0 (its table's values
    ''' as longs); Aktualisieren reads it again, Kopieren puts the lines on the clipboard.
    ''' </summary>
    <Fact>
    Public Sub ShowMemoryListsTheUnitsMemory()
        CheckChild(Of frmMemory)(Function() gfrmMain.MenuItemMemory,
                                 Sub(frm)
                                     Assert.Equal(64, frm.lstMemory.Items.Count)
                                     Assert.StartsWith("  0x00000000   98 3A 00 00", CStr(frm.lstMemory.Items(0)))
                                     frm.lstMemory.Items.Clear()
                                     frm.cmdUpdate.PerformClick()
                                     Assert.Equal(64, frm.lstMemory.Items.Count)
                                     frm.cmdCopy.PerformClick()
                                     Assert.Equal(frm.lstMemory.Items.Cast(Of String)().ToArray(), Clipboard.GetText().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries))
                                 End Sub)
    End Sub

    ''' <summary>Options > Show Memory: an address beyond the Integer range typed in decimal (2^31) and Enter is read from 0x80000000 and shown so.</summary>
    <Fact>
    Public Sub ShowMemoryReadsAnAddressWithTheTopBitSet()
        CheckChild(Of frmMemory)(Function() gfrmMain.MenuItemMemory,
                                 Sub(frm)
                                     frm.txtAddress.Text = "2147483648"
                                     HandlerTests.Raise(frm.txtAddress, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                                     Assert.Equal("0x80000000", frm.txtAddress.Text)
                                     Assert.StartsWith("  0x80000000", CStr(frm.lstMemory.Items(0)))
                                 End Sub)
    End Sub

    ''' <summary>
    ''' Info > Sitzung Info: the link, its state and the unit's system as connected; Dateien in die
    ''' Zwischenablage puts the unit file and the parameters saved as .norrolix and .hzc on the clipboard.
    ''' </summary>
    <Fact>
    Public Sub SessionInfoShowsTheLinkAndTheUnit()
        CheckChild(Of frmSessionInfo)(Function() gfrmMain.MenuItemSessionInfo,
                                      Sub(frm)
                                          Dim oText As Func(Of String, String) = Function(sName) frm.Controls.Find(sName, True)(0).Text
                                          Assert.Equal("UDP", oText("lblShowPort"))
                                          Assert.Equal(sLanguage(134), oText("lblShowState"))
                                          Assert.Equal(sProperties.sSystemName, oText("lblShowGovSystem"))
                                          Assert.NotEqual("", sProperties.sSystemName)
                                          wAktLevel = GetMaxLevel(wDongleAccessMode)
                                          CType(frm.Controls.Find("cmdFilesInClipboard", True)(0), Button).PerformClick()
                                          wAktLevel = 0
                                          Dim sFiles() As String = CType(Clipboard.GetData(DataFormats.FileDrop), String())
                                          Assert.Contains(sOpenConfigFile, sFiles)
                                          Assert.Single(sFiles, Function(sFile) sFile.EndsWith(".hzc"))
                                          Assert.Contains(vbLf & "100;1500", File.ReadAllText(sFiles.Single(Function(sFile) sFile.EndsWith(".norrolix"))))
                                      End Sub)
    End Sub

    ''' <summary>Info > Sitzung Info: the menu of the unit's version file (captioned to open it) leaves the file where it is.</summary>
    <Fact>
    Public Sub SessionInfoMenuOfTheVersionFileKeepsIt()
        Dim sOldPP As String = sCurrentPPFile
        sCurrentPPFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "._pp")
        File.WriteAllBytes(sCurrentPPFile, {1, 2, 3})
        Try
            CheckChild(Of frmSessionInfo)(Function() gfrmMain.MenuItemSessionInfo,
                                          Sub(frm)
                                              Dim lbl As Control = frm.Controls.Find("lblShowPPFile", True)(0)
                                              ' the right click as Mono's X11 driver passes it on (WM_CONTEXTMENU)
                                              GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lbl, {Message.Create(lbl.Handle, &H7B, lbl.Handle, New IntPtr(-1))})
                                              Try
                                                  lbl.ContextMenuStrip.Items(0).PerformClick()
                                              Catch ex As ComponentModel.Win32Exception
                                                  ' no program here opens the file
                                              End Try
                                              lbl.ContextMenuStrip.Close()
                                          End Sub)
            Assert.True(File.Exists(sCurrentPPFile))
        Finally
            File.Delete(sCurrentPPFile)
            sCurrentPPFile = sOldPP
        End Try
    End Sub

    ''' <summary>Info > Info: the program's version and the key the start found (demo: its identifier, level 4 for all software).</summary>
    <Fact>
    Public Sub InfoShowsTheVersionAndTheKeysAccess()
        Dim sShown() As String = ReadDialog(Of frmInfo)(Function() gfrmMain.MenuItemInfo, Function(frm) {frm.lblShowVersion.Text, frm.lblShowIdentifier.Text, CStr(frm.flxListInfo(1, 0)), CStr(frm.flxListInfo(1, 1))})
        Dim oVersion As Version = GetType(frmMain).Assembly.GetName().Version
        Assert.Equal({oVersion.Major & "." & oVersion.Minor & "." & oVersion.Build, CStr(Hardlock.GetIdentifier), "4", " " & sLanguage(343)}, sShown)
    End Sub

    ''' <summary>Info > Was ist neu?: the release notes, one line a line of the resource.</summary>
    <Fact>
    Public Sub NewsShowsTheReleaseNotes()
        Dim sLines() As String = ReadDialog(Of frmAnnounce)(Function() gfrmMain.MenuItemNews, Function(frm) frm.txtNews.Lines)
        Assert.Equal(FenneVik.My.Resources.news_en.Split(ChrW(10)).Select(Function(s) s.TrimEnd(ChrW(13))).ToArray(), sLines)
    End Sub

    ''' <summary>Info > Check for Update with no network (as here): the box says the update server cannot be reached.</summary>
    <Fact>
    Public Sub UpdateCheckWithoutNetworkSaysSo()
        RunInProgram(Sub()
                         Dim sOldURL As String = sUpdateURL
                         Try
                             LookForUpdate(gfrmMain, True)
                             Assert.Equal({sLanguage(1674)}, OnlineToolTests.AnswerBoxes(Nothing, Sub() gfrmMain.MenuItemCheckForUpdate.PerformClick(), "OK"))
                         Finally
                             MyUpdater.ParentForm = Nothing
                             sUpdateURL = sOldURL
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Options > CSS Datalogger Timestamp Adjust on the CAN link (the adapter stand-in): five frames of
    ''' identifier 1FFFFFFF with marker 1 and the milliseconds since 2020 less an hour, as another
    ''' client on the net receives them. The net goes again, so the adapter is as a fresh start finds it.
    ''' </summary>
    <Fact>
    Public Sub CssTimestampAdjustSendsTheTimeOnTheCanNet()
        RunInProgram(Sub()
                         InitCAN(False, 0, 255, False)
                         Dim cListener, cNet As Byte
                         Try
                             Assert.True(bCannInit)
                             Assert.Equal(0, CanApi2.RegisterClient("Tests", 0, cListener))
                             Assert.Equal(0, CanApi2.ConnectToNet(cListener, sCanNetName, cNet))
                             Dim sRange As New CanApi2.TCANMsg With {.lIdentifier = &H1FFFFFFF, .cMsgType = 2}
                             Assert.Equal(0, CanApi2.RegisterMsg(cListener, cNet, sRange, sRange))
                             Dim lNow As Long = (DateDiff("s", DateSerial(2020, 1, 1), Now) - 3600) * 1000
                             OnlineToolTests.AnswerBoxes(Nothing, Sub() gfrmMain.MenuItemCSSTimeStampAdjust.PerformClick(), "OK")
                             Dim lTimes As New List(Of Long)
                             Dim sMsg As CanApi2.TCANMsg, cRcvNet As Byte, sTime As CanApi2.TCANTimestamp
                             Do While CanApi2.Read(cListener, sMsg, cRcvNet, sTime) = 0
                                 Assert.Equal({&H1FFFFFFF, 6, 1}, {sMsg.lIdentifier, sMsg.cDataLength, sMsg.cData(0)})
                                 lTimes.Add(BitConverter.ToInt64(sMsg.cData.Skip(1).Take(5).Concat({0, 0, 0}).ToArray(), 0))
                             Loop
                             Assert.Equal(5, lTimes.Count)
                             Assert.InRange(lTimes(0) - lNow, 0, 5000)
                         Finally
                             CanApi2.RemoveClient(cListener)
                             CanDisconnect()
                             CanApi2.RemoveNet(cCanNet)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>The update check of a user's start (no staff or development share) asks the public address over https.</summary>
    <Fact>
    Public Sub UpdateCheckOfTheUsersStartAsksOverHttps()
        RunInProgram(Sub()
                         Dim sOldURL As String = sUpdateURL
                         Try
                             LookForUpdate(gfrmMain, True)
                             Assert.StartsWith("https://", sUpdateURL)
                         Finally
                             MyUpdater.ParentForm = Nothing
                             sUpdateURL = sOldURL
                         End Try
                     End Sub)
    End Sub

    ''' <summary>Options > Comm Data Logger: made taller, the window can still be made as small as it opened.</summary>
    <Fact>
    Public Sub CommDataLoggerShrinksAgainAfterEnlarging()
        CheckChild(Of frmCommDebug)(Function() gfrmMain.MenuItemCommDebug,
                                    Sub(frm)
                                        Dim lHeight As Integer = frm.Height
                                        frm.Height = lHeight + 200
                                        Assert.InRange(frm.MinimumSize.Height, 1, lHeight)
                                    End Sub)
    End Sub

    ''' <summary>Options > Comm Data Logger: Save to File writes a log of more than 32767 lines whole.</summary>
    <Fact>
    Public Sub CommDataLoggerSavesALongLogWhole()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "comm_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim lLines As Integer = 0
        Try
            CheckChild(Of frmCommDebug)(Function() gfrmMain.MenuItemCommDebug,
                                        Sub(frm)
                                            frm.lstCommDebug.Items.AddRange(Enumerable.Range(1, 33000).Select(Function(n) CObj("line " & n)).ToArray())
                                            Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sFile), AddressOf frm.cmdSave.PerformClick))
                                            lLines = frm.lstCommDebug.Items.Count
                                        End Sub)
            Assert.Equal(lLines, File.ReadAllLines(sFile).Length)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' In the recorder window: engine speed (1) typed in as curve 1, the file oUser enters chosen with
    ''' Durchsuchen, Start, wPasses passes of the window's main loop wMs apart, Stop.
    ''' </summary>
    Private Shared Sub RecordEngineSpeed(ByVal frm As frmRecorder, ByVal oUser As Timer, ByVal wPasses As Integer, ByVal wMs As Integer)
        Assert.True(frm.FlxGrd.StartEditing(1, 1))
        frm.FlxGrd.Editor.Text = "1"
        frm.FlxGrd.FinishEditing()
        oUser.Start()
        frm.cmdRecBrowse.PerformClick()
        oUser.Stop()
        frm.cmdRecorder.PerformClick()
        For i As Integer = 1 To wPasses
            Threading.Thread.Sleep(wMs)
            frm.MainLoop()
        Next
        frm.cmdRecorder.PerformClick()
        frm.MainLoop()
    End Sub

    ''' <summary>
    ''' Options > Kurve-Aufzeichnung as a ring of 5 s in text: a recording of about 7 s wraps once; the
    ''' program's recorder file reader then gives its samples oldest first.
    ''' </summary>
    <Fact>
    Public Sub RingRecordingReadsBackOldestFirst()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "rec_" & Guid.NewGuid().ToString("N") & ".rec")
        Dim oUser As Timer = ErrorWindowTests.SaveAsTimer(sFile)
        Dim oRec As New RecorderStruct
        Dim fTimes As List(Of Double) = Nothing
        Dim fValues As List(Of Double()) = Nothing
        Try
            CheckChild(Of frmRecorder)(Function() gfrmMain.MenuItemRecorder,
                                       Sub(frm)
                                           GraphTests.Raise(frm.chkRingRec, "OnClick")
                                           RecordEngineSpeed(frm, oUser, 4, 1800)
                                       End Sub, 1)
            Assert.True(ReadRecorderFileInfo(sFile, oRec))
            ReadRecorderData(sFile, oRec.sInfo(1), fTimes, fValues)
            Assert.True(fTimes.Max() > 5, String.Join(" ", fTimes))
            Assert.Equal(fTimes.OrderBy(Function(f) f), fTimes)
        Finally
            oUser.Dispose()
            File.Delete(sFile)
        End Try
    End Sub

End Class
