Imports FenneVik

''' <summary>
''' Datei: the jobs of the file menu run through their menu items, a Timer acting as the user in
''' the file dialogs and boxes they open; online on the device stand-in (OnlineToolTests.RunOnline),
''' offline on a definition of the test (ModuleConfigTests.LoadDefinition).
''' </summary>
Public Class FileMenuTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
        ReadStartSettings()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClearStartSettings()
    End Sub

    ''' <summary>
    ''' The font of the lists and the file slots of the jobs (name or pattern) as the start reads
    ''' them the first time (LoadIniFile).
    ''' </summary>
    Friend Shared Sub ReadStartSettings()
        sFont.sName = sFontCourier
        sFont.wSize = 9
        For Each oSlot In {(0, "*.norrolix"), (1, "*.cfg"), (2, "*.dwn"), (18, "*.txt"), (27, "*.txt"), (28, "*.rec")}
            sFileDlg(oSlot.Item1).sPath = Path.GetTempPath()
            sFileDlg(oSlot.Item1).sFileName = oSlot.Item2
        Next
    End Sub

    ''' <summary>Font, file slots and level as a fresh test process has them.</summary>
    Friend Shared Sub ClearStartSettings()
        sFont = Nothing
        wAktLevel = 0
        Array.Clear(sFileDlg, 0, sFileDlg.Length)
    End Sub

    ''' <summary>
    ''' Runs oJob with a Timer acting as the user: every 50 ms oAnswer (if any) sees each visible
    ''' window (the dialogs the job opens) and may answer it; a message box left open is confirmed with its
    ''' default button. Returns the captions of those boxes. After 20 s the user gives up and closes
    ''' the dialogs still open, so a job that does not go on fails its test rather than hang.
    ''' </summary>
    Friend Shared Function AsUser(ByVal oAnswer As Action(Of Form), ByVal oJob As Action) As List(Of String)
        Dim sBoxes As New List(Of String)
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        Dim oUser As New Timer With {.Interval = 50}
        AddHandler oUser.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
                                       If oWatch.ElapsedMilliseconds > 20000 Then
                                           If frm.Modal Then frm.Close()
                                           Continue For
                                       End If
                                       oAnswer?.Invoke(frm)
                                       If frm.Visible AndAlso frm.GetType().Name = "MessageBoxForm" Then
                                           sBoxes.Add(frm.Text)
                                           CType(frm.AcceptButton, Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        Try
            oUser.Start()
            oJob()
        Finally
            oUser.Dispose()
        End Try
        Return sBoxes
    End Function

    ''' <summary>The user of a file dialog: types sFile into its name box and confirms.</summary>
    Friend Shared Sub EnterFileName(ByVal frm As Form, ByVal sFile As String)
        If frm.GetType().Name <> "DialogForm" Then Exit Sub
        OnlineToolTests.AllControls(frm).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
        CType(frm.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>A file of the lines sLines in the temp folder with the extension sExtension.</summary>
    Friend Shared Function TempFile(ByVal sExtension As String, ByVal ParamArray sLines() As String) As String
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & sExtension)
        File.WriteAllText(sFile, String.Join(vbCrLf, sLines) & vbCrLf)
        Return sFile
    End Function

    ''' <summary>Runs oJob in the program (OnlineToolTests.RunInProgram) offline on a definition of three parameters.</summary>
    Private Shared Sub RunOffline(ByVal oJob As Action)
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition("[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
                                                                          "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500", "2100;Droop;%;2;2;0;1000;0;100;1;40", "")
                                         oJob()
                                     End Sub)
    End Sub

    ''' <summary>The unit's answer to the next block of a program download at lOffset: 0 when its program has exactly lOffset bytes.</summary>
    Private Shared Function ProgramBlockAnswer(ByVal lOffset As Integer) As Integer
        Assert.True(InitCommunication())
        Return CommCommand("D", ChrW(0) & WriteLong(lOffset))
    End Function

    ''' <summary>
    ''' Datei > Parameterwerte laden online: the chosen value file goes to the unit (Load all in the
    ''' load window); a file of another type is refused with a box and leaves the unit as it was.
    ''' </summary>
    <Fact>
    Public Sub LoadParamsWritesTheFileToTheUnitAndRefusesAnotherFileType()
        Dim sValues As String = TempFile(".norrolix", "[Parameter]", "100;1450;Rated speed;rpm")
        Dim sOther As String = TempFile(".txt", "[Parameter]", "100;1400;Rated speed;rpm")
        Dim sFile As String = sValues
        Try
            oOnline.RunOnline(Sub()
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  Dim sBoxes = AsUser(Sub(frm)
                                                          EnterFileName(frm, sFile)
                                                          If TypeOf frm Is frmParamLoad Then CType(frm, frmParamLoad).cmdLoadAll.PerformClick()
                                                      End Sub,
                                                      Sub()
                                                          gfrmMain.MenuItemLoadParam_Click(Nothing, Nothing)
                                                          Assert.Equal(1450.0, OnlineToolTests.UnitValue(100))
                                                          sFile = sOther
                                                          gfrmMain.MenuItemLoadParam_Click(Nothing, Nothing)
                                                      End Sub)
                                  Assert.Contains(sLanguage(99), sBoxes)
                                  Assert.Equal(1450.0, OnlineToolTests.UnitValue(100))
                              End Sub)
        Finally
            File.Delete(sValues)
            File.Delete(sOther)
        End Try
    End Sub

    ''' <summary>The user's click (eButton down and up) in the middle of the cell lRow, lCol of flx.</summary>
    Friend Shared Sub ClickCell(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lRow As Integer, ByVal lCol As Integer, Optional ByVal eButton As MouseButtons = MouseButtons.Left)
        Dim oCell As Drawing.Rectangle = flx.GetCellRect(lRow, lCol)
        Dim e As New MouseEventArgs(eButton, 1, oCell.X + oCell.Width \ 2, oCell.Y + oCell.Height \ 2, 0)
        For Each sEvent As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(sEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(flx, {e})
        Next
    End Sub

    ''' <summary>The row of the load window's list 0 that shows parameter lNumber.</summary>
    Private Shared Function LoadRow(ByVal lNumber As Integer) As Integer
        Return gfrmParamLoad.FlxGrid_0.FindRow(RightString(Space(wParamNumberDisplayDigits) & lNumber, wParamNumberDisplayDigits), 1, 0, False)
    End Function

    ''' <summary>
    ''' Datei > Parameterwerte laden online, Vergleichen: Compare all lists the parameters whose file
    ''' value or unit differs (also after chk3's unit compare); a row clicked in the compare window
    ''' enables Apply, which writes that row's file value to the unit, as does a row then selected
    ''' with the arrow key; Compare selected of a row that
    ''' does not differ gives the box "no differences".
    ''' </summary>
    <Fact>
    Public Sub CompareListsTheDifferencesAndApplyWritesTheClickedRow()
        Dim sFile As String = TempFile(".norrolix", "[Parameter]", "100;1600;Rated speed;rpm", "101;900;Idle speed;rpm", "102;60;Speed ramp;rpm?s", "110;25;Gain P;")
        Dim sListed As New List(Of String())
        Dim bApply As Boolean
        Dim wStep As Integer
        Try
            oOnline.RunOnline(Sub()
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  Dim fRated As Double = OnlineToolTests.UnitValue(100)
                                  Dim oListed As Func(Of String()) = Function() Enumerable.Range(1, gfrmCompareParams.flxCompare.Rows.Count - 1).Select(Function(r) CStr(gfrmCompareParams.flxCompare.Rows(r).UserData)).ToArray()
                                  Dim sBoxes = AsUser(Sub(frm)
                                                          EnterFileName(frm, sFile)
                                                          If TypeOf frm Is frmCompareParams Then
                                                              sListed.Add(oListed())
                                                              gfrmCompareParams.chk3.Checked = True
                                                              sListed.Add(oListed())
                                                              ClickCell(gfrmCompareParams.flxCompare, Array.IndexOf(oListed(), "101") + 1, 1)
                                                              bApply = gfrmCompareParams.cmdSelApply.Enabled
                                                              gfrmCompareParams.cmdSelApply.PerformClick()
                                                              ' the arrow key selects the next row (102) from the cursor on the first
                                                              GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(gfrmCompareParams.flxCompare, {New KeyEventArgs(Keys.Down)})
                                                              gfrmCompareParams.cmdSelApply.PerformClick()
                                                              gfrmCompareParams.cmdClose.PerformClick()
                                                          ElseIf frm Is gfrmParamLoad AndAlso frm.Enabled AndAlso frm.Opacity = 1 Then
                                                              ' the load window, with no compare window or box over it
                                                              wStep += 1
                                                              Select Case wStep
                                                                  Case 1
                                                                      frm.BeginInvoke(New Action(AddressOf gfrmParamLoad.cmdCompare.PerformClick))
                                                                  Case 2
                                                                      ClickCell(gfrmParamLoad.FlxGrid_0, LoadRow(110), 1)
                                                                      frm.BeginInvoke(New Action(AddressOf gfrmParamLoad.cmdCompareSel.PerformClick))
                                                                  Case 3
                                                                      gfrmParamLoad.cmdCancel.PerformClick()
                                                              End Select
                                                          End If
                                                      End Sub,
                                                      Sub() gfrmMain.MenuItemLoadParam_Click(Nothing, Nothing))
                                  Assert.Equal({({"100", "101", "102"}), ({"100", "101", "102"})}, sListed)
                                  Assert.True(bApply)
                                  Assert.Equal(900.0, OnlineToolTests.UnitValue(101))
                                  Assert.Equal(60.0, OnlineToolTests.UnitValue(102))
                                  Assert.Equal(fRated, OnlineToolTests.UnitValue(100))
                                  ' the box of Compare selected: no differences (sLanguage(523))
                                  Assert.Equal(sLanguage(522), sBoxes.Last())
                              End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Datei > Parameterwerte laden online, the load window's pages and selection: a page shows the
    ''' grid of its list; Invert selection turns a clicked row into the other rows of the lists, which
    ''' Load selected writes to the unit, the clicked row's parameter stays as it was.
    ''' </summary>
    <Fact>
    Public Sub LoadSelectedWritesTheInvertedSelectionAndAPageShowsItsList()
        Dim sFile As String = TempFile(".norrolix", "[Parameter]", "100;1600;Rated speed;rpm", "101;850;Idle speed;rpm", "25960;0;CM telegram 20 on;")
        Dim bShown() As Boolean = Nothing
        Try
            oOnline.RunOnline(Sub()
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  Dim fRated As Double = OnlineToolTests.UnitValue(100)
                                  AsUser(Sub(frm)
                                             EnterFileName(frm, sFile)
                                             If frm IsNot gfrmParamLoad OrElse Not frm.Enabled Then Exit Sub
                                             gfrmParamLoad.tabParamLoad.SelectedIndex = 2
                                             bShown = {gfrmParamLoad.FlxGrid_0.Visible, gfrmParamLoad.FlxGrid_2.Visible}
                                             gfrmParamLoad.tabParamLoad.SelectedIndex = 0
                                             ClickCell(gfrmParamLoad.FlxGrid_0, LoadRow(100), 1)
                                             gfrmParamLoad.cmdInvert.PerformClick()
                                             gfrmParamLoad.cmdLoadSel.PerformClick()
                                         End Sub, Sub() gfrmMain.MenuItemLoadParam_Click(Nothing, Nothing))
                                  Assert.Equal({False, True}, bShown)
                                  Assert.Equal(850.0, OnlineToolTests.UnitValue(101))
                                  Assert.Equal(0.0, OnlineToolTests.UnitValue(25960))
                                  Assert.Equal(fRated, OnlineToolTests.UnitValue(100))
                              End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Runs oTest(sFolder) with a customer folder sFolder of the parametrizing window: the lists
    ''' Set1\List.cfg (100, 101, 102) and Set1\Other.cfg (110) and the value set Set1\Values.norrolix
    ''' (101 = 777), named by the registry's ParamList with the list shown, in a registry key of the
    ''' test's own (an instance key, as a second program instance has); folder and key are removed
    ''' after.
    ''' </summary>
    Friend Shared Sub InCustomerFolder(ByVal oTest As Action(Of String))
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim sOldKey As String = sInstanceRegKey
        sInstanceRegKey = "FenneVik 2000\Instance Tests " & Guid.NewGuid().ToString("N")
        Try
            Directory.CreateDirectory(Path.Combine(sFolder, "Set1"))
            File.WriteAllLines(Path.Combine(sFolder, "Set1", "List.cfg"), {"100", "101", "102"})
            File.WriteAllLines(Path.Combine(sFolder, "Set1", "Other.cfg"), {"110"})
            File.WriteAllLines(Path.Combine(sFolder, "Set1", "Values.norrolix"), {"[Parameter]", "101;777;Idle speed;rpm"})
            For Each oValue In {("ParamList0", sFolder), ("ParamList", sFolder), ("ParamListState", "True"), ("ParametrizingTree", "2")}
                SetRegistry("Parametrizing", oValue.Item1, oValue.Item2)
            Next
            oTest(sFolder)
        Finally
            bParamList = False
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & sInstanceRegKey, False)
            sInstanceRegKey = sOldKey
            Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The main window on screen with its four lists (GovernorMenuTests.ShowLists; CloseLists closes
    ''' them) and in it the parametrizing window, opened by its menu item (Window > Extrafenster).
    ''' </summary>
    Friend Shared Function OpenParametrizing() As frmParametrizing
        GovernorMenuTests.ShowLists()
        gfrmMain.MenuItemParametrizing.PerformClick()
        Return gfrmParametrizing
    End Function

    ''' <summary>
    ''' Runs oTest(frm, sFolder) online (OnlineToolTests.RunOnline) on the parametrizing window frm
    ''' (OpenParametrizing) of a customer folder sFolder (InCustomerFolder), sMoreFolders the next
    ''' folders of its folder list (registry ParamList1, ...).
    ''' </summary>
    Private Sub RunParametrizing(ByVal oTest As Action(Of frmParametrizing, String), ByVal ParamArray sMoreFolders() As String)
        InCustomerFolder(Sub(sFolder)
                             For i As Integer = 0 To sMoreFolders.Length - 1
                                 SetRegistry("Parametrizing", "ParamList" & (i + 1), sMoreFolders(i))
                             Next
                             oOnline.RunOnline(Sub()
                                                   Dim frm As frmParametrizing = OpenParametrizing()
                                                   Try
                                                       oTest(frm, sFolder)
                                                   Finally
                                                       frm.Close()
                                                       GovernorMenuTests.CloseLists()
                                                   End Try
                                               End Sub)
                         End Sub)
    End Sub

    ''' <summary>The user's click with eButton on the node sName of the customer tree: the node is selected, then clicked.</summary>
    Friend Shared Sub ClickNode(ByVal frm As frmParametrizing, ByVal sName As String, Optional ByVal eButton As MouseButtons = MouseButtons.Left)
        Dim tree As TreeView = frm.treeParametrizing(1)
        Dim oNode As TreeNode = tree.Nodes.Find(sName, True)(0)
        oNode.EnsureVisible()
        tree.SelectedNode = oNode
        Dim e As New TreeNodeMouseClickEventArgs(oNode, eButton, 1, oNode.Bounds.X + 5, oNode.Bounds.Y + oNode.Bounds.Height \ 2)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New MouseEventArgs(eButton, 1, e.X, e.Y, 0)})
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {e})
        frm.cmTree1.Close()
    End Sub

    ''' <summary>The numbers and values the parametrizing window's list shows from its top row down to its last filled row.</summary>
    Friend Shared Function ListRows(ByVal frm As frmParametrizing) As String()
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frm._sevList_0
        Return Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).TakeWhile(Function(r) flx.Rows(r).UserData IsNot Nothing).Select(Function(r) CStr(flx(r, 0)) & " " & CStr(flx(r, 2))).ToArray()
    End Function

    ''' <summary>Selects the list row of lNumber with a click, then chooses oItem from the list's context menu (a right click on that row).</summary>
    Friend Shared Sub ListMenu(ByVal frm As frmParametrizing, ByVal lNumber As Integer, ByVal oItem As ToolStripMenuItem)
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frm._sevList_0
        Dim lRow As Integer = Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).First(Function(r) CStr(flx(r, 0)) = CStr(lNumber))
        ClickCell(flx, lRow, 0)
        ClickCell(flx, lRow, 0, MouseButtons.Right)
        oItem.PerformClick()
        frm.cmGrid.Close()
    End Sub

    ''' <summary>The user types sName into the label box of the customer tree's node being edited and ends the edit.</summary>
    Private Shared Sub TypeLabel(ByVal frm As frmParametrizing, ByVal sName As String)
        Dim tree As TreeView = frm.treeParametrizing(1)
        OnlineToolTests.AllControls(tree).OfType(Of TextBox)().First(Function(t) t.Visible).Text = sName
        tree.SelectedNode.EndEdit(False)
    End Sub

    ''' <summary>
    ''' The parametrizing window's customer tree, its context menu online: New folder makes a folder
    ''' that takes the name typed into its label, New subfolder a list file of the name typed in that
    ''' folder, Delete (answered Yes) of a sensor monitoring link made on that list removes the link's
    ''' node, Rename gives a list file the name typed, Delete (answered Yes) removes a list file and
    ''' its node; a list file deleted on disk leaves the tree.
    ''' </summary>
    <Fact>
    Public Sub ParametrizingTreeNewFolderSubfolderRenameAndDelete()
        RunParametrizing(Sub(frm, sFolder)
                             ClickNode(frm, "Set1", MouseButtons.Right)
                             frm.MenuItemNewFolder.PerformClick()
                             TypeLabel(frm, "Motor")
                             ClickNode(frm, "Motor", MouseButtons.Right)
                             frm.MenuItemNewSubfolder.PerformClick()
                             TypeLabel(frm, "Idle")
                             ClickNode(frm, "Motor\Idle.cfg", MouseButtons.Right)
                             frm.MenuItemSensorMonitoring.DropDownItems(0).PerformClick()
                             Dim sLink As String = "Motor\Idle.cfg\" & frm.MenuItemSensorMonitoring.DropDownItems(0).Text
                             ClickNode(frm, sLink, MouseButtons.Right)
                             Assert.Single(OnlineToolTests.AnswerBoxes(Nothing, AddressOf frm.MenuItemDeleteFolder.PerformClick, "Yes"))
                             Assert.Empty(frm.treeParametrizing(1).Nodes.Find(sLink, True))
                             ClickNode(frm, "Set1\List.cfg", MouseButtons.Right)
                             frm.MenuItemRenameFolder.PerformClick()
                             TypeLabel(frm, "Speeds")
                             ClickNode(frm, "Set1\Other.cfg", MouseButtons.Right)
                             Assert.Single(OnlineToolTests.AnswerBoxes(Nothing, AddressOf frm.MenuItemDeleteFolder.PerformClick, "Yes"))
                             Assert.Empty(frm.treeParametrizing(1).Nodes.Find("Set1\Other.cfg", True))
                             Assert.Equal({"Motor", "Motor/Idle.cfg", "Set1", "Set1/Speeds.cfg", "Set1/Values.norrolix"}, Directory.GetFileSystemEntries(sFolder, "*", SearchOption.AllDirectories).Select(Function(s) s.Substring(sFolder.Length + 1)).OrderBy(Function(s) s, StringComparer.Ordinal))
                             File.Delete(Path.Combine(sFolder, "Motor", "Idle.cfg"))
                             ToolWindowTests.WaitFor(Function() frm.treeParametrizing(1).Nodes.Find("Motor\Idle.cfg", True).Length = 0)
                             Assert.Empty(frm.treeParametrizing(1).Nodes.Find("Motor\Idle.cfg", True))
                         End Sub)
    End Sub

    ''' <summary>
    ''' The value set (.norrolix) in the parametrizing window's customer tree, its context menu
    ''' online: Copy file puts a copy of the set beside it, Load opens the set in the load window,
    ''' whose Load all writes it to the unit.
    ''' </summary>
    <Fact>
    Public Sub ParametrizingSetIsCopiedAndLoadedToTheUnit()
        RunParametrizing(Sub(frm, sFolder)
                             Dim sSet As String = Path.Combine(sFolder, "Set1", "Values.norrolix")
                             ClickNode(frm, "Set1\Values.norrolix", MouseButtons.Right)
                             frm.MenuItemCopyFile.PerformClick()
                             Assert.Equal(File.ReadAllText(sSet), File.ReadAllText(Path.Combine(sFolder, "Set1", "Values - Kopie.norrolix")))
                             ClickNode(frm, "Set1\Values.norrolix", MouseButtons.Right)
                             AsUser(Sub(f)
                                        If f Is gfrmParamLoad AndAlso f.Enabled Then gfrmParamLoad.cmdLoadAll.PerformClick()
                                    End Sub, AddressOf frm.MenuItemParamLoad.PerformClick)
                             Assert.Equal(777.0, OnlineToolTests.UnitValue(101))
                         End Sub)
    End Sub

    ''' <summary>
    ''' The parametrizing window's folders of customer lists online: the second folder of the folder
    ''' list chosen, the customer tree shows its lists; a folder chosen through Browse (in the folder
    ''' dialog) shows its lists and joins the folder list; the second folder chosen again shows its
    ''' lists again.
    ''' </summary>
    <Fact>
    Public Sub ParametrizingFolderChoiceAndBrowseShowTheChosenFoldersLists()
        Dim sOthers() As String = {Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Guid.NewGuid().ToString("N"))}
        For i As Integer = 0 To 1
            Directory.CreateDirectory(Path.Combine(sOthers(i), "Set" & (i + 2)))
        Next
        Try
            RunParametrizing(Sub(frm, sFolder)
                                 Dim oTopNodes As Func(Of String()) = Function() frm.treeParametrizing(1).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Name).ToArray()
                                 frm.cmbParamList.SelectedIndex = 1
                                 Assert.Equal({"Set2"}, oTopNodes())
                                 AsUser(Sub(f)
                                            ' the folder dialog: the user goes to the folder and confirms
                                            Dim oTree As Control = OnlineToolTests.AllControls(f).FirstOrDefault(Function(c) c.GetType().Name = "FolderBrowserTreeView")
                                            If oTree Is Nothing Then Exit Sub
                                            oTree.GetType().GetProperty("SelectedPath").SetValue(oTree, sOthers(1))
                                            f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                        End Sub, AddressOf frm.cmdBrowser.PerformClick)
                                 Assert.Equal({"Set3"}, oTopNodes())
                                 Assert.Equal({sFolder, sOthers(0), sOthers(1)}, frm.cmbParamList.Items.Cast(Of Object)().Select(Function(o) CStr(o)))
                                 frm.cmbParamList.SelectedIndex = 1
                                 Assert.Equal({"Set2"}, oTopNodes())
                             End Sub, sOthers(0))
        Finally
            For Each sOther As String In sOthers
                Directory.Delete(sOther, True)
            Next
        End Try
    End Sub

    ''' <summary>Datei > Konfiguration speichern: the file holds the numbers of the parameters in the mask, one a line.</summary>
    <Fact>
    Public Sub SaveConfigWritesTheNumbersOfTheMask()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".cfg")
        RunOffline(Sub()
                       sParams(ParamExist(100)).bParamInMask = True
                       sParams(ParamExist(2100)).bParamInMask = True
                       Assert.Empty(AsUser(Sub(frm) EnterFileName(frm, sFile), Sub() gfrmMain.MenuItemSaveConfig.PerformClick()))
                   End Sub)
        Try
            Assert.Equal({"100", "2100"}, File.ReadAllLines(sFile).Select(Function(s) s.Trim()))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Datei > Parameteradressen speichern (no mask on): a line for each parameter with its number, name and address.</summary>
    <Fact>
    Public Sub SaveParamAddressWritesEachParametersAddress()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        RunOffline(Sub() Assert.Empty(AsUser(Sub(frm) EnterFileName(frm, sFile), Sub() gfrmMain.MenuItemSaveParamAddress.PerformClick())))
        Try
            Assert.Equal({"1" & vbTab & "Engine speed" & vbTab & "0x4", "100" & vbTab & "Rated speed" & vbTab & "0x190", "2100" & vbTab & "Droop" & vbTab & "0x20D0"},
                         File.ReadAllLines(sFile).Where(Function(s) s <> ""))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Datei > Dateiformat konvertieren: a .norrolix file gets its coded .hzc twin holding the same text.</summary>
    <Fact>
    Public Sub ConvertFileFormatWritesTheCodedTwin()
        Dim sFile As String = TempFile(".norrolix", "[Parameter]", "100;1450;Rated speed;rpm")
        Dim sCoded As String = Path.ChangeExtension(sFile, ".hzc")
        Try
            RunOffline(Sub()
                           Assert.Equal({"FenneVik"}, AsUser(Sub(frm) EnterFileName(frm, sFile), Sub() gfrmMain.MenuItemConvertFileFormat.PerformClick()))
                           Assert.Equal(File.ReadAllText(sFile), GetContentFromFile(sCoded))
                       End Sub)
        Finally
            File.Delete(sFile)
            File.Delete(sCoded)
        End Try
    End Sub

    ''' <summary>
    ''' Datei > CSS-Datalogger konvertieren: the logger's columns of parameter numbers become the
    ''' parameters of a recorder file, its rows the samples from the first time on.
    ''' </summary>
    <Fact>
    Public Sub CssDataloggerConverterWritesARecorderFile()
        Dim sLogger As String = TempFile(".csv", "Time;1;100", "1700000000;1500;1450", "1700000002;1510;1450")
        Dim sRecord As String = Path.ChangeExtension(sLogger, ".rec")
        Try
            RunOffline(Sub()
                           bVersionInit = True
                           ' The main window has its window, as the start shows it: the result opens in the record viewer through it.
                           Dim h As IntPtr = gfrmMain.Handle
                           Assert.Equal({sLanguage(40)}, AsUser(Sub(frm) EnterFileName(frm, If(frm.Text = sLanguage(2053), sRecord, sLogger)), Sub() gfrmMain.MenuItemCSSDataloggerConverter.PerformClick()))
                           gfrmDBViewer.Close()   ' the viewer, given the result, asked to make a record database of it (sLanguage(40))
                           Dim sLines() As String = File.ReadAllLines(sRecord)
                           Assert.Contains("1,""Engine speed"",""rpm"",0,6553.5,0,6553.5,""0.0""", sLines)
                           Assert.Equal({"0.000" & vbTab & "1500" & vbTab & "1450", "2.000" & vbTab & "1510" & vbTab & "1450"}, sLines.SkipWhile(Function(s) s <> "[Data]").Skip(1).Take(2))
                       End Sub)
        Finally
            File.Delete(sLogger)
            File.Delete(sRecord)
            File.Delete(sRecord & "db")
        End Try
    End Sub

    ''' <summary>
    ''' Datei > Programm laden and Anwenderprogramm laden: the chosen file goes to the unit, which
    ''' restarts with it; it then holds all the file's bytes (takes a next block only at their end).
    ''' </summary>
    <Fact>
    Public Sub LoadProgramAndUserProgramDownloadTheFileToTheUnit()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dwn")
        Try
            oOnline.RunOnline(Sub()
                                  For Each oJob In {(gfrmMain.MenuItemLoadProg, 300), (gfrmMain.MenuItemLoadUserProg, 200)}
                                      File.WriteAllBytes(sFile, Enumerable.Range(0, oJob.Item2).Select(Function(i) CByte(i Mod 256)).ToArray())
                                      Assert.Empty(AsUser(Sub(frm) EnterFileName(frm, sFile), Sub() oJob.Item1.PerformClick()))
                                      Assert.False(bOnline)
                                      Assert.Equal(0, ProgramBlockAnswer(oJob.Item2))
                                  Next
                              End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Datei > Programm im Regler loeschen, answered Yes: the unit's program is gone (it takes a program from offset 0 again).</summary>
    <Fact>
    Public Sub EraseProgramInGovEmptiesTheUnitsProgram()
        oOnline.RunOnline(Sub()
                              ' a program of three bytes in the unit
                              Assert.Equal(0, CommCommand("X", ChrW(0)))
                              Assert.Equal(0, CommCommand("D", ChrW(0) & WriteLong(0) & "abc"))
                              AsUser(Sub(frm)
                                         If frm.GetType().Name = "MessageBoxForm" Then frm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Yes").PerformClick()
                                     End Sub,
                                     Sub() gfrmMain.MenuItemEraseProgInGov_Click(Nothing, Nothing))
                              Assert.False(bOnline)
                              Assert.Equal(0, ProgramBlockAnswer(0))
                          End Sub)
    End Sub

    ''' <summary>
    ''' A value typed into a parameter list online goes to the unit (the four lists as the main
    ''' window makes them, filled as a connection fills them).
    ''' </summary>
    <Fact>
    Public Sub EditingAValueInAParameterListWritesItToTheUnit()
        oOnline.RunOnline(Sub()
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              ' The access the start gives (GlobalInit): without it the list refuses the edit
                              ' whenever the mouse pointer happens to rest on the cell (StartEditInGrid).
                              bFenneVikFullAccess = True
                              GetParameterAccess(False)
                              Try
                                  Assert.Empty(AsUser(Nothing,
                                                      Sub()
                                                          For i As Short = 0 To 3
                                                              wGlobalHandOver = i
                                                              frmLvwListe(i) = New frmSevList()
                                                              frmLvwListe(i).Show()
                                                          Next
                                                          AllListsRebuild()
                                                          Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(sParams(GetParamIndexByNumber(100)).wListNumber)._sevList_0
                                                          Dim lRow As Integer = Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).First(Function(r) Equals(flx.Rows(r).UserData, GetParamIndexByNumber(100)))
                                                          Assert.True(flx.StartEditing(lRow, flx.Cols("Value").Index))
                                                          flx.Editor.Text = "1480"
                                                          flx.FinishEditing()
                                                      End Sub))
                                  Assert.Equal(1480.0, OnlineToolTests.UnitValue(100))
                              Finally
                                  For i As Integer = 0 To 3
                                      If frmLvwListe(i) IsNot Nothing Then frmLvwListe(i).Dispose()
                                      frmLvwListe(i) = Nothing
                                  Next
                                  bFenneVikFullAccess = False
                                  GetParameterAccess(False)
                              End Try
                          End Sub)
    End Sub

End Class
