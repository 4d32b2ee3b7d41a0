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
    ''' (CANAPI2_DEVICE); the node chosen in the list is connected.
    ''' </summary>
    <Fact>
    Public Sub CanNodeScanConnectsTheChosenUnit()
        Environment.SetEnvironmentVariable("CANAPI2_DEVICE", oDevice.sIP & ":2830")
        oOnline.RunOnline(Sub()
                              EndTheLink()
                              wDefComm = 1
                              Try
                                  Assert.Empty(FileMenuTests.AsUser(Sub(frm)
                                                                        If TypeOf frm Is frmConnect Then CType(frm, frmConnect).cmdChangeConnection.PerformClick()
                                                                    End Sub,
                                                                    Sub() gfrmMain.MenuItemCanComm_Click(Nothing, Nothing)))
                                  AssertOnlineWithTheUnitsValues()
                              Finally
                                  StopCommunication(True, False)
                                  CanDisconnect()
                                  Environment.SetEnvironmentVariable("CANAPI2_DEVICE", Nothing)
                              End Try
                          End Sub)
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
