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
        Dim oFind As Func(Of IEnumerable(Of C1.Win.TreeView.C1TreeNode), C1.Win.TreeView.C1TreeNode) = Nothing
        oFind = Function(oNodes) oNodes.Select(Function(n) If(CStr(n.Tag) = "025803E9._pp", n, oFind(n.Nodes))).FirstOrDefault(Function(n) n IsNot Nothing)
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
                                                         oFind(tree.Nodes).Selected = True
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

End Class
