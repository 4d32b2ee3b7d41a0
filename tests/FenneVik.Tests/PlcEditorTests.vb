Imports FenneVik

''' <summary>
''' Regler > PLC Editor as the program opens it (MenuItemPLCEditor: the start choice, then
''' frmPLC_Editor), online on the device stand-in.
''' </summary>
Public Class PlcEditorTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' The editor's Send button once its toolbar shows what the editor's send rule (IsReadyToSendCode)
    ''' says now: the toolbar is built and refreshed while idle and every 250 ms, so the windows work
    ''' until then, at most 10 s; Nothing if no Send button comes.
    ''' </summary>
    Private Shared Function SendButton() As ToolStripItem
        Dim sSend As String = sLanguage(2255).Replace("zzz", sLanguage(2330))
        Dim oReady As Reflection.MethodInfo = GetType(PLC.MainPlcEditor).GetMethod("IsReadyToSendCode", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim oSend As ToolStripItem
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            oSend = OnlineToolTests.AllControls(gfrmPLCEditor).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Cast(Of ToolStripItem)()).FirstOrDefault(Function(i) i.Text = sSend)
        Loop Until (oSend IsNot Nothing AndAlso oSend.Enabled = CBool(oReady.Invoke(gfrmPLCEditor, Nothing))) OrElse oWatch.ElapsedMilliseconds > 10000
        Return oSend
    End Function

    ''' <summary>
    ''' Online, Regler > PLC Editor, "Diagram from a file", on a parameter file whose [PLC] code reads
    ''' parameter lParameter, inverts it and sets binary variable 3. oTest gets the editor's Send
    ''' button once the editor has drawn the diagram; message boxes are closed.
    ''' </summary>
    Private Sub OpenFromFile(ByVal lParameter As Integer, ByVal oTest As Action(Of ToolStripItem))
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "plc_" & Guid.NewGuid().ToString("N") & ".norrolix")
        ' Header (version 1; max 20 parameters, 8 variables, 2 binary words, 4 timers, 0 governors,
        ' 255 code bytes, stack 32), code size 5, 1 parameter, the 20 parameter slots, then the code.
        File.WriteAllText(sFile, "[PLC]" & vbCrLf & "00010014000800020004000000FF0020" & "00050001" & lParameter.ToString("X4") _
                          & String.Concat(Enumerable.Repeat("0000", 19)) & "0100160D03" & vbCrLf & "[PLCEnd]" & vbCrLf)
        Try
            oOnline.RunOnline(Sub()
                                  ' The level and access the start gives (LoadIniFile, GlobalInit): the editor needs its
                                  ' common parameters and, to edit and send, full access.
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  bFenneVikFullAccess = True
                                  GetParameterAccess(False)
                                  Dim oFileDlg As FileDlgStruct = sFileDlg(25)
                                  sFileDlg(25).sPath = Path.GetDirectoryName(sFile)
                                  sFileDlg(25).sFileName = Path.GetFileName(sFile)
                                  Dim oUser As Action = Sub()
                                                            For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                                                Select Case frm.GetType().Name
                                                                    Case "frmChoiceOptionsPreStartForm"
                                                                        CType(frm.Controls.Find("optFromFile", True)(0), RadioButton).Checked = True
                                                                        CType(frm.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                                                    Case "DialogForm"
                                                                        OnlineToolTests.AllControls(frm).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                                                End Select
                                                            Next
                                                        End Sub
                                  Try
                                      OnlineToolTests.AnswerBoxes(oUser, Sub()
                                                                             DashboardSaveTests.ShowMain(gfrmMain)
                                                                             gfrmMain.MenuItemPLCEditor.PerformClick()
                                                                             Assert.Same(gfrmMain, gfrmPLCEditor?.MdiParent)
                                                                             Dim oSend As ToolStripItem = SendButton()
                                                                             Assert.NotNull(oSend)
                                                                             oTest(oSend)
                                                                         End Sub)
                                  Finally
                                      If gfrmPLCEditor IsNot Nothing Then gfrmPLCEditor.Close()
                                      gfrmPLCEditor = Nothing
                                      sFileDlg(25) = oFileDlg
                                      wAktLevel = 0
                                      bFenneVikFullAccess = False
                                      bFullAccess = False
                                      sCommonPLC = New Params.PLCData
                                  End Try
                              End Sub, 1200)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' The diagram of the file is shown and Send puts its code in the unit, which then runs it
    ''' (PLC code running, 1200, read back from the unit).
    ''' </summary>
    <Fact>
    Public Sub DiagramFromAFileIsSentToTheUnitWhichRunsIt()
        OpenFromFile(1, Sub(oSend)
                            Assert.True(oSend.Enabled)
                            oSend.PerformClick()
                            GetValue(1200, False)
                            Assert.Equal(1.0, sParams(GetParamIndexByNumber(1200)).fValue)
                        End Sub)
    End Sub

    ''' <summary>A diagram that reads a parameter the unit lacks lists the fault, and Send stays off online.</summary>
    <Fact>
    Public Sub FaultyDiagramLeavesSendDisabledOnline()
        OpenFromFile(99, Sub(oSend)
                             Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(gfrmPLCEditor.Controls.Find("flexErrors", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
                             Assert.True(Enumerable.Range(0, flx.Rows.Count).Any(Function(r) Enumerable.Range(0, flx.Cols.Count).Any(Function(c) CStr(flx(r, c)) = sLanguage(2198))))
                             Assert.False(oSend.Enabled)
                         End Sub)
    End Sub

    ''' <summary>
    ''' The unit's PLC description of the .par gives the editor its limits, common parameters and the
    ''' code version its library offers blocks for (a version of 0 leaves every library group empty).
    ''' </summary>
    <Fact>
    Public Sub PlcInfoOfTheParFileDescribesTheUnitsPlc()
        Dim sParFile() As String = {
            "[PLCInfo]",
            "enabledPlcCode=2200",
            "plcCodeRunning=1200",
            "Var=2210",
            "BinaryVar=2220",
            "MaxConfig=20,4,1,4,0,255,32",
            "Version=1",
            ""}

        Params.GetPLCCommonInfo(sParFile)

        With Params.sCommonPLC
            Assert.Equal(New Integer() {2200, 1200, 2210, 2220}, .commonParamsNumber)
            Assert.Equal(20, .MaxConfig.iNoOfParameters)
            Assert.Equal(32, .MaxConfig.iStackSize)
            Assert.Equal(1, .iVersion)
            Assert.True(.CanBeConfigured)
            Assert.Equal(20, .ParameterNumbers.Count)
        End With
    End Sub

End Class
