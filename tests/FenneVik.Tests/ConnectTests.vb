Imports FenneVik

''' <summary>
''' Starting work: Regler > UDP-Verbindung (local and remote search), Regler > CAN-Verbindung (node
''' scan through the CAN driver stand-in) and Regler > Ohne Regler with a value file loaded, a Timer
''' acting as the user in the dialogs (FileMenuTests.AsUser); the unit is the device stand-in.
''' </summary>
Public Class ConnectTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oDevice As DeviceFixture
    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oDevice = oFixture
        oOnline = New OnlineToolTests(oFixture)
        FileMenuTests.ReadStartSettings()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FileMenuTests.ClearStartSettings()
    End Sub

    ''' <summary>Ends the link RunOnline made; the rated speed is put out of date, so only a new connection reads it.</summary>
    Private Shared Sub EndTheLink()
        StopCommunication(True, False)
        sParams(GetParamIndexByNumber(100)).fValue = 0
    End Sub

    ''' <summary>Online with the unit's values read again: rated speed 1500.</summary>
    Private Shared Sub AssertOnlineWithTheUnitsValues()
        Assert.True(bOnline)
        Assert.Equal(1500.0, sParams(GetParamIndexByNumber(100)).fValue)
    End Sub

    ''' <summary>
    ''' UDP search: locally the unit answers the node scan at the address last used, remotely (the
    ''' warning accepted) at the address typed into the search dialog; the unit chosen in the list is
    ''' connected.
    ''' </summary>
    <Fact>
    Public Sub UdpSearchLocalAndRemoteConnectsTheChosenUnit()
        oOnline.RunOnline(Sub()
                              Try
                                  Assert.Empty(FileMenuTests.AsUser(
                                      Sub(frm)
                                          If TypeOf frm Is frmWarning Then
                                              CType(frm, frmWarning).chkAccept.Checked = True
                                              CType(frm, frmWarning).cmdOk.PerformClick()
                                          ElseIf TypeOf frm Is frmScanNet Then
                                              CType(frm, frmScanNet).txtRemoteIP.Text = oDevice.sIP
                                              CType(frm, frmScanNet).txtRemotePort.Text = "2828"
                                              CType(frm, frmScanNet).cmdScan.PerformClick()
                                          ElseIf TypeOf frm Is frmConnectUDP Then
                                              CType(frm, frmConnectUDP).cmdChangeConnection.PerformClick()
                                          End If
                                      End Sub,
                                      Sub()
                                          For Each bRemote As Boolean In {False, True}
                                              EndTheLink()
                                              bUDPComm_Remote = bRemote
                                              sUDPLocalIP = If(bRemote, "", oDevice.sIP)
                                              sUDPRemoteIP = If(bRemote, "", oDevice.sIP)
                                              gfrmMain.MenuItemUDPComm_Click(Nothing, Nothing)
                                              AssertOnlineWithTheUnitsValues()
                                              Assert.Equal(oDevice.sIP, sUDPRemoteIP)
                                          Next
                                      End Sub))
                                  Assert.True(bRemoteComm_WarningAccept)
                              Finally
                                  bUDPComm_Remote = False
                                  bRemoteComm_WarningAccept = False
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' CAN node scan: the CAN driver stand-in carries the frames to the unit's address
    ''' (CANAPI2_DEVICE). The unit taken by another service tool meanwhile, Rescan lists it as held
    ''' (nothing to connect); free again after the next Rescan, the node chosen in the list is connected.
    ''' </summary>
    <Fact>
    Public Sub CanNodeScanConnectsTheChosenUnit()
        Environment.SetEnvironmentVariable("CANAPI2_DEVICE", oDevice.sIP & ":2830")
        oOnline.RunOnline(Sub()
                              EndTheLink()
                              wDefComm = 1
                              ' Connect's state on the list after each scan; the step: 0 and 2 rescan, 1 and 3 wait for it, 4 connect.
                              Dim bConnectOffered As New List(Of Boolean)
                              Dim wStep As Integer = 0
                              Try
                                  Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                                                        If Not TypeOf frm Is frmConnect OrElse wStep Mod 2 = 1 Then Exit Sub
                                                                        Dim frmNodes As frmConnect = CType(frm, frmConnect)
                                                                        bConnectOffered.Add(frmNodes.cmdChangeConnection.Enabled)
                                                                        wStep += 1
                                                                        If wStep = 5 Then
                                                                            frmNodes.cmdChangeConnection.PerformClick()
                                                                        Else
                                                                            SendFromOtherPc(If(wStep = 1, "v"c, "x"c))
                                                                            frmNodes.BeginInvoke(Sub()
                                                                                                     frmNodes.cmdRescan.PerformClick()
                                                                                                     wStep += 1
                                                                                                 End Sub)
                                                                        End If
                                                                    End Sub,
                                                                    Sub() gfrmMain.MenuItemCanComm_Click(Nothing, Nothing)))
                                  Assert.Equal({True, False, True}, bConnectOffered)
                                  AssertOnlineWithTheUnitsValues()
                              Finally
                                  SendFromOtherPc("x"c)
                                  StopCommunication(True, False)
                                  CanDisconnect()
                                  Environment.SetEnvironmentVariable("CANAPI2_DEVICE", Nothing)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>The node of the version window's tree (or its branches) whose version file is sFile.</summary>
    Private Shared Function VersionNode(ByVal oNodes As IEnumerable(Of C1.Win.TreeView.C1TreeNode), ByVal sFile As String) As C1.Win.TreeView.C1TreeNode
        Return oNodes.Select(Function(n) If(CStr(n.Tag) = sFile, n, VersionNode(n.Nodes, sFile))).FirstOrDefault(Function(n) n IsNot Nothing)
    End Function

    ''' <summary>The version files the version window's tree (or its branches) shows.</summary>
    Private Shared Function VersionFiles(ByVal oNodes As IEnumerable(Of C1.Win.TreeView.C1TreeNode)) As IEnumerable(Of String)
        Return oNodes.SelectMany(Function(n) If(CStr(n.Tag) = "", VersionFiles(n.Nodes), {CStr(n.Tag)}))
    End Function

    ''' <summary>
    ''' Regler > Ohne Regler, a version's context menu (right click) in the version window, Delete:
    ''' the version file goes from the data folder and the version from the window's tree.
    ''' </summary>
    <Fact>
    Public Sub OhneReglerDeleteRemovesTheVersionAndItsFile()
        Dim sData As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim sOldData As String = sApplicationDataPath
        Dim sShown() As String = Nothing
        Try
            OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                         Sub()
                                             InitPath()
                                             ' the data folder as InitPath makes it from the registry's DataPath, with the versions beside the program
                                             sApplicationDataPath = sData
                                             Directory.CreateDirectory(sData)
                                             For Each sVersion As String In Directory.GetFiles(sApplicationPath, "*._pp")
                                                 File.Copy(sVersion, Path.Combine(sData, Path.GetFileName(sVersion)))
                                             Next
                                             FileMenuTests.AsUser(Sub(frm)
                                                                      If Not TypeOf frm Is frmVersions Then Exit Sub
                                                                      Dim frmVersion As frmVersions = CType(frm, frmVersions)
                                                                      VersionNode(frmVersion.treeVersion.Nodes, "07D003E9._pp").Selected = True
                                                                      GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmVersion.treeVersion, {New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
                                                                      frmVersion.MenuItemDelete.PerformClick()
                                                                      sShown = VersionFiles(frmVersion.treeVersion.Nodes).ToArray()
                                                                      frmVersion.cmdCancel.PerformClick()
                                                                  End Sub,
                                                                  Sub() gfrmMain.MenuItemOffline_Click(Nothing, Nothing))
                                         End Sub)
            ' every version beside the program but the deleted one
            Dim sLeft() As String = Directory.GetFiles(sApplicationPath, "*._pp").Select(Function(s) Path.GetFileName(s)).Where(Function(s) s <> "07D003E9._pp").OrderBy(Function(s) s).ToArray()
            Assert.Equal(sLeft, sShown.OrderBy(Function(s) s))
            Assert.Equal(sLeft, Directory.GetFiles(sData, "*._pp").Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s))
        Finally
            sApplicationDataPath = sOldData
            Directory.Delete(sData, True)
        End Try
    End Sub

    ''' <summary>
    ''' Two CAN adapters (the driver stand-in's second, CANAPI2_DEVICE2, on a bus without the unit): the
    ''' adapter window opens, the second one gets the number typed into the box (cmdNewNumber), and the
    ''' node scan over the adapter picked then connects the unit.
    ''' </summary>
    <Fact>
    Public Sub CanAdapterWindowRenumbersAnAdapterAndScansOverThePickedOne()
        Environment.SetEnvironmentVariable("CANAPI2_DEVICE", oDevice.sIP & ":2830")
        Environment.SetEnvironmentVariable("CANAPI2_DEVICE2", oDevice.sIP & ":2831")
        Dim bRenumbered As Boolean = False
        Dim lNumber As Integer = 0
        oOnline.RunOnline(Sub()
                              EndTheLink()
                              wDefComm = 1
                              Try
                                  Assert.Empty(FileMenuTests.AsUser(
                                      Sub(frm)
                                          If TypeOf frm Is frmSelectCanHW Then
                                              With CType(frm, frmSelectCanHW)
                                                  If Not bRenumbered Then
                                                      bRenumbered = True
                                                      .lvwCanHW.Items(0).Selected = True
                                                      .lvwCanHW.Items(0).Focused = True
                                                      .BeginInvoke(New Action(AddressOf .cmdNewNumber.PerformClick))
                                                  ElseIf .lvwCanHW.Items(0).SubItems(2).Text = "1Ah" Then
                                                      CanApi2.GetHwParam(1, CanApi2.HwParam.DEV_NR, lNumber, 0)
                                                      .lvwCanHW.Items(1).Selected = True
                                                      .cmdOk.PerformClick()
                                                  End If
                                              End With
                                          ElseIf frm.GetType() Is GetType(Form) Then
                                              OnlineToolTests.AllControls(frm).OfType(Of TextBox)().Single().Text = "1A"
                                              CType(frm.AcceptButton, Button).PerformClick()
                                          ElseIf TypeOf frm Is frmConnect Then
                                              CType(frm, frmConnect).cmdChangeConnection.PerformClick()
                                          End If
                                      End Sub,
                                      Sub() gfrmMain.MenuItemCanComm_Click(Nothing, Nothing)))
                                  AssertOnlineWithTheUnitsValues()
                                  Assert.Equal(&H1A, lNumber)
                              Finally
                                  StopCommunication(True, False)
                                  CanDisconnect()
                                  Environment.SetEnvironmentVariable("CANAPI2_DEVICE", Nothing)
                                  Environment.SetEnvironmentVariable("CANAPI2_DEVICE2", Nothing)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Another service tool (PC node 5) on the CAN net sends the unit the request cCommand without
    ''' payload ('v' connects it, 'x' leaves): one CAN frame of the driver stand-in's protocol, its
    ''' data the request's length word and checksum.
    ''' </summary>
    Private Sub SendFromOtherPc(ByVal cCommand As Char)
        Using oOtherPc As New Net.Sockets.UdpClient()
            Dim lIdentifier As Integer = (1 << 23) Or (1 << 18) Or (7 << 13) Or (5 << 8) Or AscW(cCommand)
            Dim bFrame() As Byte = BitConverter.GetBytes(lIdentifier).Concat(New Byte() {2, 4, 2, 0, 2, 0, 0, 0, 0, 0}).ToArray()
            oOtherPc.Send(bFrame, bFrame.Length, oDevice.sIP, 2830)
        End Using
    End Sub

    ''' <summary>
    ''' Regler > Ohne Regler, then Datei > Parameterwerte laden: the version picked in the version
    ''' window gives the table (no version before, as at the start), the chosen value file its values.
    ''' </summary>
    <Fact>
    Public Sub OhneReglerThenLoadParamsFillsThePickedVersionsTable()
        Dim sFile As String = FileMenuTests.TempFile(".norrolix", "[Parameter]", "100;1450;Rated speed;rpm")
        Try
            OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                         Sub()
                                             InitPath()
                                             sVersion = New VersionStruct
                                             wAktLevel = GetMaxLevel(wDongleAccessMode)
                                             FileMenuTests.AsUser(
                                                 Sub(frm)
                                                     If TypeOf frm Is frmVersions Then
                                                         Dim tree As C1.Win.TreeView.C1TreeView = CType(frm, frmVersions).treeVersion
                                                         VersionNode(tree.Nodes, "025803E9._pp").Selected = True
                                                         GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {EventArgs.Empty})
                                                     End If
                                                     FileMenuTests.EnterFileName(frm, sFile)
                                                     If TypeOf frm Is frmParamLoad Then CType(frm, frmParamLoad).cmdLoadAll.PerformClick()
                                                 End Sub,
                                                 Sub()
                                                     gfrmMain.MenuItemOffline_Click(Nothing, Nothing)
                                                     gfrmMain.MenuItemLoadParam_Click(Nothing, Nothing)
                                                 End Sub)
                                             Assert.False(bOnline)
                                             Assert.Equal(&H258, sVersion.lHardwareTyp)
                                             Assert.Equal(1450.0, sParams(GetParamIndexByNumber(100)).fValue)
                                         End Sub)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Connected (OnlineToolTests.Connect) with the parametrizing window open from the start (as
    ''' frmMain's Load opens it, no version loaded): the window shows its customer tree; closed and
    ''' opened again online, the unit's values stay and a list node clicked, its list shows the
    ''' node's parameters from the top row with the unit's values; of the
    ''' list's context menu Cut takes the selected row out of the list and its file, Copy and Paste
    ''' put the selected row into another node's list, and under the mask (Regler > Maske an/aus) the
    ''' tree's Save writes that list to its file (its question answered Yes).
    ''' </summary>
    <Fact>
    Public Sub ConnectingShowsTheParametrizingTreeWhoseListsCutCopyPasteAndSave()
        FileMenuTests.InCustomerFolder(
            Sub(sFolder)
                OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                             Sub()
                                                 Dim frm As frmParametrizing = FileMenuTests.OpenParametrizing()
                                                 Try
                                                     oOnline.Connect()
                                                     AssertOnlineWithTheUnitsValues()
                                                     Assert.Equal({"Set1\List.cfg", "Set1\Other.cfg", "Set1\Values.norrolix"}, frm.treeParametrizing(1).Nodes.Find("Set1", False).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).Select(Function(n) n.Name))
                                                     ' Fenster > Parametrierung closes the window and opens it again online
                                                     gfrmMain.MenuItemParametrizing.PerformClick()
                                                     gfrmMain.MenuItemParametrizing.PerformClick()
                                                     frm = gfrmParametrizing
                                                     AssertOnlineWithTheUnitsValues()
                                                     FileMenuTests.ClickNode(frm, "Set1\List.cfg")
                                                     Assert.Equal({"100 1500", "101 800", "102 50.0"}, FileMenuTests.ListRows(frm))
                                                     FileMenuTests.ListMenu(frm, 101, frm.MenuItemCut)
                                                     Assert.Equal({"100 1500", "102 50.0"}, FileMenuTests.ListRows(frm))
                                                     Assert.Equal({"100", "102"}, File.ReadAllLines(Path.Combine(sFolder, "Set1", "List.cfg")))
                                                     FileMenuTests.ListMenu(frm, 102, frm.MenuItemCopy)
                                                     FileMenuTests.ClickNode(frm, "Set1\Other.cfg")
                                                     FileMenuTests.ListMenu(frm, 110, frm.MenuItemPaste)
                                                     Assert.Equal({"110 25.0", "102 50.0"}, FileMenuTests.ListRows(frm))
                                                     gfrmMain.MenuItemToggleMask.PerformClick()
                                                     FileMenuTests.ClickNode(frm, "Set1\Other.cfg", MouseButtons.Right)
                                                     Assert.Equal({sLanguage(191) & "?"}, OnlineToolTests.AnswerBoxes(Nothing, AddressOf frm.MenuItemSaveFolder.PerformClick, "Yes"))
                                                     Assert.Equal({"110", "102"}, File.ReadAllLines(Path.Combine(sFolder, "Set1", "Other.cfg")))
                                                 Finally
                                                     ClearMask()
                                                     If bMaskOn Then ToggleMask(False)
                                                     frm.Close()
                                                     GovernorMenuTests.CloseLists()
                                                     StopCommunication(True, False)
                                                     wDefComm = 0
                                                 End Try
                                             End Sub)
            End Sub)
    End Sub

    ''' <summary>
    ''' Regler > Handprogrammer, Receive from a version-200 hand programmer whose data set has the
    ''' software number of a shipped version file (03E9) but is of another unit: no matching file (5), not loaded.
    ''' </summary>
    <Fact>
    Public Sub HandProgrammerDataSetOfAnotherUnitFindsNoFile()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
            Sub()
                InitPath()
                sHPVersion.wVersion = 200
                sDataSetVersion = New DataSetStruct With {.lHardware = 12345, .lSoftware = &H3E9}
                sWaiting.wReturnValue = -1
                ShowWaitingWindow(eWaitingRoutine.eHP_ReceiveParamSet, sLanguage(22), sLanguage(506), eWaitingType.eMsgOnly, Nothing)
                Assert.Equal(5S, sWaiting.wReturnValue)
            End Sub)
    End Sub

    ''' <summary>Regler > CAN-Verbindung: of two nodes with the same type and number only the first is listed.</summary>
    <Fact>
    Public Sub CanNodeListShowsANodeOfTheSameTypeAndNumberOnce()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         wCanNodeCount = 2
                                         ReDim sCanNodes(2)
                                         For Each i As Integer In {0, 1}
                                             sCanNodes(i).wDeviceType = 15
                                             sCanNodes(i).wDeviceNumber = 1
                                         Next
                                         Try
                                             Assert.Empty(FileMenuTests.AsUser(Nothing, Sub()
                                                                                            Using frm As New frmConnect()
                                                                                                frm.Show()
                                                                                                Assert.Equal({"Bootloader", Nothing}, {frm.FlxGrd(1, "kDeviceTyp"), frm.FlxGrd(2, "kDeviceTyp")})
                                                                                            End Using
                                                                                        End Sub))
                                         Finally
                                             wCanNodeCount = 0
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>A unit on another port than 2828 (Optionen: Communication Port): the program's requests go to that port.</summary>
    <Fact>
    Public Sub UdpRequestsGoToTheChosenRemotePort()
        Using oUnit As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Parse(oDevice.sIP), 0))
            oUnit.Client.ReceiveTimeout = 2000
            sUDPLocalIP = oDevice.sIP
            sUDPRemoteIP = oDevice.sIP
            lUDPRemotePort = CType(oUnit.Client.LocalEndPoint, Net.IPEndPoint).Port
            Try
                Assert.True(UDPOpenPort())
                UDPSendBytes("v")
                Assert.Equal("v", Text.Encoding.ASCII.GetString(oUnit.Receive(New Net.IPEndPoint(Net.IPAddress.Any, 0))))
            Finally
                UDPClosePort()
                lUDPRemotePort = 0
                lUDPLocalPort = 0
            End Try
        End Using
    End Sub
End Class
