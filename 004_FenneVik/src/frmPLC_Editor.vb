' Adapts the shared PLC editor base form to this application's device communication, parameter
' table, registry settings and file dialogs. OnLoad builds the global parameter dictionary with
' GetInfo before the base load runs, and the Load handler then reserves a communication set number
' and applies access rights. MainLoop, while online, rebuilds that set with
' PrepareSetForMeasurements, reads it through Kommunikation.GetSet and refreshes measurements and
' the device status code. ConnectionStatusChange reacts to communication events by closing,
' refreshing or rerunning the test. GetPlcFileInfo repeats the open dialog until
' CheckSumCodeFromFile accepts a file, and file details are kept in sFileDlg slot 25.
Imports PLC
Imports PLC.Global
Imports PLC.Models

Friend Class frmPLC_Editor
  Inherits MainPlcEditor

#Region "Const and Members"
  ''' <summary>
  ''' Registry section under which the window position, recent files and view options are read and
  ''' written.
  ''' </summary>
  Private Const sSection As String = "PLCEditor"
#End Region

#Region "Events"

  ''' <summary>
  ''' GetInfo runs before MyBase.OnLoad so that PlcParameters and the editor and device info copies
  ''' already exist when the Load handlers, including frmPLC_Editor_Load, run.
  ''' </summary>
  Protected Overrides Sub OnLoad(e As EventArgs)
    GetInfo()
    MyBase.OnLoad(e)
  End Sub

#Region " ConnectionStatusChange "
  ''' <summary>
  ''' Dispatches communication status events; lParamChangeNumber is used only for eParamsChanged,
  ''' and bParamChangeApply is not read here.
  ''' </summary>
  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

    Select Case eStatus
      Case Kommunikation.eCommStatus.eVersionChange
        ' The flag is set before Close so it is already in effect when the close sequence starts
        ' after a device version change.
        disableCancelOnClose = True
        Me.Close()
      Case Kommunikation.eCommStatus.eChangeToOnline
        RefreshUI()
        ShowDeviceSchemaCodeComparison()
      Case Kommunikation.eCommStatus.eChangeToOffline
        RefreshUI()
        GetStatusCodeInDevice()
      Case Kommunikation.eCommStatus.eParamsChanged
        ' A change to any parameter held in the editor's dictionary reruns the test; parameters
        ' left out by the access-level filter in GetInfo do not.
        If PLC.Global.PlcParameters.Keys.Contains(lParamChangeNumber) Then
          Me.RunTest()
        End If

        ' Both checks can match the same number, in which case the test runs first and the enabled
        ' status is refreshed afterwards.
        If sCommonPLC.commonParamsNumber(0) = lParamChangeNumber Then 'PLC ein
          SetStatusEnabledPlcCode()
          Return
        End If

      Case Kommunikation.eCommStatus.eParamAccessChange
        ' The Load handler also raises this case, so the initial full or limited mode comes from
        ' bFullAccess here.
        SetLimitedFunctionalityMode(bFullAccess)
    End Select

  End Sub
#End Region 'ConnectionStatusChange

  ''' <summary>
  ''' Applies the form font and title before the base class sets its own texts.
  ''' </summary>
  Public Overrides Sub SetLanguageText()
    Dim myStyle As FontStyle = FontStyle.Regular
    SetFormFont(Me, "")
    Me.UpdateTitelForm()
    MyBase.SetLanguageText()

  End Sub

#End Region

#Region "MainPlCEditor Implementation"

  Private Sub frmPLC_Editor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' The tag marks this form as the PLC editor, and a fresh set number is reserved for its
    ' measurement reads before texts and access mode are applied.
    Me.Tag = kPlcEditor
    wPlcSetNumber = Kommunikation.GetNewSetNumber

    ' Bereich Sprache  SPRACHE LANGUAGE
    SetLanguageText()
    ' Stays True until the Closed handler resets it.
    bPlcEditorActiv = True

    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange)


  End Sub

  ''' <summary>
  ''' Restores window position, recent files and view flags from the registry, then lets the base
  ''' class load its settings; any exception is shown in a message box and skips the remaining
  ''' reads.
  ''' </summary>
  Protected Overrides Sub LoadIni()
    Dim sValue As String = String.Empty
    Try
      IniLoadPos(Me, sSection)
      ' update list
      For index As Integer = 0 To Me.colRecentFiles.MaxIndex - 1
        sValue = modRegistry.GetRegistry(sSection, "RecentFiles" & CStr(index), True)
        If (Not String.IsNullOrEmpty(sValue)) AndAlso (CheckFileExistAsync(sValue, 200)) Then
          colRecentFiles.Add(sValue)
        End If
      Next

      ' The registry values are assigned straight to the Boolean view flags through implicit
      ' conversion.
      Me.isShowGrid = modRegistry.GetRegistry(sSection, "Grid", True)
      Me.isShowRuler = modRegistry.GetRegistry(sSection, "Ruler", True)
      Me.isMarkErrorsElemens = modRegistry.GetRegistry(sSection, "MarkErrors", True)
      Me.isShowStatusBar = modRegistry.GetRegistry(sSection, "StatusBar", True)
      MyBase.LoadIni()

    Catch ex As Exception
      MessageBox.Show(ex.ToString())
    End Try
  End Sub 'LoadIni

  ''' <summary>
  ''' Writes the same keys that LoadIni reads.
  ''' </summary>
  Protected Overrides Sub SaveIni()
    Try
      IniSavePos(Me, sSection)

      ' Every slot is written, with empty entries as empty strings, so entries left from an
      ' earlier, longer list are overwritten.
      For index As Integer = 0 To Me.colRecentFiles.MaxIndex - 1
        If (Not String.IsNullOrEmpty(colRecentFiles(index))) Then
          modRegistry.SetRegistry(sSection, "RecentFiles" & CStr(index), colRecentFiles(index))
        Else
          modRegistry.SetRegistry(sSection, "RecentFiles" & CStr(index), String.Empty)
        End If
      Next
      MyBase.SaveIni()
      modRegistry.SetRegistry(sSection, "Grid", Me.isShowGrid)
      modRegistry.SetRegistry(sSection, "Ruler", Me.isShowRuler)
      modRegistry.SetRegistry(sSection, "MarkErrors", Me.isMarkErrorsElemens)
      modRegistry.SetRegistry(sSection, "StatusBar", Me.isShowStatusBar)

    Catch ex As Exception
      MessageBox.Show(ex.ToString())
    End Try
  End Sub 'SaveIni

  ''' <summary>
  ''' Returns True only if every common parameter number, every variable parameter and every binary
  ''' parameter exists in the device parameter list.
  ''' </summary>
  Public Overrides Function CheckCommonParams() As Boolean
    ' The array needs at least as many entries as PlcCommonParams has names; indexes 2 and 3 are
    ' used below as range bases.
    If (sCommonPLC.commonParamsNumber Is Nothing) OrElse (sCommonPLC.commonParamsNumber.Count < [Enum].GetNames(GetType(PLC.Global.PlcCommonParams)).Length) Then
      Return False
    End If

    For Each lNumber As Integer In sCommonPLC.commonParamsNumber
      If Not NumberExist(lNumber, Nothing) Then
        Return False
      End If
    Next

    ' Variables form a consecutive range from commonParamsNumber(2); with iNoOfVariables = 10 and
    ' a base of 500, numbers 500 to 509 are checked.
    For i As Integer = 0 To sCommonPLC.MaxConfig.iNoOfVariables - 1
      Dim lNumber = sCommonPLC.commonParamsNumber(2) + i
      If Not NumberExist(lNumber, Nothing) Then
        Return False
      End If
    Next


    ' Each binary entry stands for 16 consecutive numbers, so 2 binaries at base 700 cover 700 to
    ' 731.
    For i As Integer = 0 To sCommonPLC.MaxConfig.iNoOfBinary * 16 - 1
      Dim lNumber = sCommonPLC.commonParamsNumber(3) + i
      If Not NumberExist(lNumber, Nothing) Then
        Return False
      End If
    Next

    Return True
  End Function 'CheckCommonParams

  Protected Overrides Sub GetMeasurements()
    MyBase.GetMeasurements()
  End Sub 'GetMeasurements

  ''' <summary>
  ''' Reads only when online, the set was built and it has a non-zero length; measurements and the
  ''' status code are refreshed only after a successful read.
  ''' </summary>
  Public Sub MainLoop()
    Dim isOk As Boolean
    If bOnline Then
      If PrepareSetForMeasurements() Then
        If sParamSet(wPlcSetNumber).wSetLength > 0 Then
          isOk = Kommunikation.GetSet(wPlcSetNumber)

          If True = isOk Then
            GetMeasurements()
            GetStatusCodeInDevice()
          End If
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds the set from scratch with the second common parameter; in display-test mode the
  ''' display-test numbers are added only if the base preparation succeeds, and entries of zero or
  ''' below are skipped. MakeSet's result decides whether MainLoop reads.
  ''' </summary>
  Protected Overrides Function PrepareSetForMeasurements() As Boolean
    Kommunikation.ClearSet(wPlcSetNumber, False)
    Dim lNumber As Integer = sCommonPLC.commonParamsNumber(1)
    Kommunikation.AddToSet(lNumber, wPlcSetNumber)
    If Me.isTestInDisplayMode Then
      If MyBase.PrepareSetForMeasurements Then
        For i As Integer = 0 To Me.ParamNumberForDisplayTest.Count - 1
          If (ParamNumberForDisplayTest(i) > 0) Then
            Kommunikation.AddToSet(ParamNumberForDisplayTest(i), wPlcSetNumber)
          End If
        Next
      End If
    End If

    Return Kommunikation.MakeSet(wPlcSetNumber)
  End Function

  Public Overrides Sub SetParamValue(lNumber As Integer, fValue As Double)
    ' The form's window handle is passed as an Int32 along with the value.
    Kommunikation.SetValue(lNumber, fValue, Me.Handle.ToInt32)
  End Sub
  ''' <summary>
  ''' Delegate given to each PLCParameter in GetInfo; it returns the fValue found in sParams at the
  ''' time of the call.
  ''' </summary>
  Private Function GetCurrentParamValue(paramNumber As Integer) As Double
    Return Params.GetParamInfo(sParams, paramNumber).fValue
  End Function

  ''' <summary>
  ''' Installs the normalise and unnormalise callbacks if absent, rebuilds PlcParameters and gives
  ''' the editor and device info their own clones of sCommonPLC.
  ''' </summary>
  Private Sub GetInfo()
    If Params.sParamClass.UnnormValue Is Nothing Then
      Params.sParamClass.UnnormValue = New HwParameters.Parameters.OnUnnormValue(AddressOf Params.onUnnormValue)
    End If
    If Params.sParamClass.NormValue Is Nothing Then
      Params.sParamClass.NormValue = New HwParameters.Parameters.OnNormValue(AddressOf Params.onNormValue)
    End If

    ' A new dictionary replaces any earlier one, so a repeated load does not collide with keys
    ' from a previous run.
    PlcParameters = New SortedDictionary(Of Integer, IPlcParameter)

    For Each param As Kommunikation.Parameter In sParams
      ' Only parameters at or below the current level wAktLevel are added; Add throws if sParams
      ' holds the same number twice.
      If param.wLevel <= wAktLevel Then
        PLC.Global.PlcParameters.Add(param.lNumber, New Params.PLCParameter(param, AddressOf GetCurrentParamValue))
      End If
    Next

    'special params
    Dim plcTime As IPlcParameter = New Params.PLCParameter(Params.GetParamInfo(sParams, 0))
    ' The two extra parameters start from parameter 0's info and take keys -1 and -2, which sort
    ' before every non-negative device number in the SortedDictionary.
    plcTime.lNumber = -1
    ' The time parameter spans the signed 16-bit range and is shown as a whole number.
    plcTime.fParMin = -32768
    plcTime.fParMax = 32767
    plcTime.sFormat = "0"
    plcTime.sUnit = ""
    PLC.Global.PlcParameters.Add(plcTime.lNumber, plcTime)

    Dim plcTest As IPlcParameter = New Params.PLCParameter(Params.GetParamInfo(sParams, 0))
    ' The test parameter is limited to 0 to 100 seconds and is shown with two decimals.
    plcTest.lNumber = -2
    plcTest.fParMin = 0
    plcTest.fParMax = 100
    plcTest.sFormat = "0.00"
    plcTest.sUnit = "s"
    PLC.Global.PlcParameters.Add(plcTest.lNumber, plcTest)

    EditorPLCInfo = CType(sCommonPLC.Clone, PLC.Global.CommonInfo)
    DevicePLCInfo = CType(sCommonPLC.Clone, PLC.Global.CommonInfo)

  End Sub 'GetInfo

  ''' <summary>
  ''' Returns False at once when offline. Otherwise the send runs inside the waiting window, whose
  ''' lambda stores 1 for success or 0 for failure in sWaiting.wReturnValue; the outcome is reported
  ''' and bParamsOnlineChanged is set on success.
  ''' </summary>
  Protected Overrides Function SendPlcCodeToDecive() As Boolean
    If Not bOnline Then
      Return False
    End If


    ShowWaitingWindow(eWaitingRoutine.eWaitingPlcCode, sLanguage(2330), sLanguage(1429), eWaitingType.eWaitingStart, Function() As Short
                                                                                                                       If Kommunikation.CommSendPLCCode(sCommonPLC) Then
                                                                                                                         Return 1
                                                                                                                       End If
                                                                                                                       Return 0
                                                                                                                     End Function)
    If sWaiting.wReturnValue = 0 Then
      NORROLIXMsgBox(sLanguage(2251).Replace("zzz", sLanguage(2330)), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(1924).Replace("zzz", sLanguage(2330)), -1)
    Else
      NORROLIXMsgBox(sLanguage(2252).Replace("zzz", sLanguage(2330)), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, sLanguage(1924).Replace("zzz", sLanguage(2330)), -1)
      bParamsOnlineChanged = True
    End If
    Return sWaiting.wReturnValue <> 0
  End Function 'SendPlcCodeToDecive

  ''' <summary>
  ''' Offline nothing is prepared; online, after the base preparation, the editor info is cloned
  ''' into both sCommonPLC and DevicePLCInfo so the device copy matches what is exported.
  ''' </summary>
  Protected Overrides Sub PreparePlcInfoForExport()
    'do not export offline infos
    If Not bOnline Then
      Return
    End If

    MyBase.PreparePlcInfoForExport()
    sCommonPLC = CType(EditorPLCInfo.Clone, PLCData)
    DevicePLCInfo = CType(EditorPLCInfo.Clone, PLC.Global.CommonInfo)
  End Sub

  Private Sub frmPLC_Editor_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  ''' <summary>
  ''' Get the filename from browsing.
  ''' </summary>
  ''' <returns>
  ''' filename of plccode.plc file
  ''' </returns>
  Protected Overrides Function GetPlcFileInfo(ByRef plcFileInfo As LoadedFileInfo) As String
    ' LoadiniDialog's result is used as the dialog owner, and SaveiniDialog receives the dummy
    ' form on both exits.
    Dim dummy = New DummyForm
    Dim fileInfo As New OpenFileDialog

    Try
      GetPlcFileInfo = String.Empty
      With fileInfo

        .FileName = sFileDlg(25).sFileName
        .InitialDirectory = sFileDlg(25).sPath
        ' The second filter entry is offered only when the parser flag is set, and it is
        ' preselected when the remembered name contains that extension.
        If sGovernor.bPLCParser Then
          .Filter = sLanguage(2250).Replace("zzz", sLanguage(2330)) + " (*.plc)|*.plc|" & sLanguage(87) + " (*.norrolix)|*.norrolix"
        Else
          .Filter = sLanguage(2250).Replace("zzz", sLanguage(2330)) + " (*.plc)|*.plc"
        End If
        If sGovernor.bPLCParser And InStr(LCase(.FileName), ".norrolix") Then
          .FilterIndex = 2
          .DefaultExt = "norrolix"
        Else
          .FilterIndex = 1
          .DefaultExt = "plc"
        End If

        .CheckFileExists = True
        .CheckPathExists = True
        .ShowReadOnly = False
        If .FilterIndex <> 2 Then .DefaultExt = "plc"
        .Title = sLanguage(1924).Replace("zzz", sLanguage(2330))

        ' Loops until a file passes CheckSumCodeFromFile or the user cancels; a rejected file
        ' reopens the dialog in its folder with the remembered name, and only an accepted file
        ' updates sFileDlg(25).
        Do
          If .ShowDialog(LoadiniDialog(dummy, .Title)) = DialogResult.OK Then

            If CheckSumCodeFromFile(.FileName, plcFileInfo) Then
              SaveiniDialog(dummy)
              StoreFileDetails(.FileName)
              GetPlcFileInfo = .FileName
              Return GetPlcFileInfo
            Else
              'do again
              .InitialDirectory = GetPath(.FileName)
              .FileName = sFileDlg(25).sFileName
            End If

          Else
            SaveiniDialog(dummy)
            GetPlcFileInfo = String.Empty
            Return GetPlcFileInfo
          End If
        Loop
      End With

    Catch ex As Exception
      ' Any exception yields an empty name after the details are shown.
      GetPlcFileInfo = String.Empty
      MessageBox.Show(ex.ToString())
    End Try
  End Function 'GetPlcFileInfo

  ''' <summary>
  ''' Fills plcFileInfo even on failure; returns False with a message when no code was extracted or
  ''' VerifyChecksum rejects it.
  ''' </summary>
  Public Overrides Function CheckSumCodeFromFile(fileName As String, ByRef plcFileInfo As LoadedFileInfo) As Boolean
    plcFileInfo = ExtractPlcCodeFromFile(fileName)
    If String.IsNullOrEmpty(plcFileInfo.PlcCode) Then
      NORROLIXMsgBox(sLanguage(2253).Replace("xxx", plcFileInfo.FileName).Replace("zzz", sLanguage(2330)), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(1924).Replace("zzz", sLanguage(2330)), -1)
      Return False
    End If

    If Not sCommonPLC.VerifyChecksum(plcFileInfo.PlcCode) Then
      NORROLIXMsgBox(sLanguage(2254).Replace("zzz", sLanguage(2330)), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(1924).Replace("zzz", sLanguage(2330)), -1)
      Return False
    End If
    Return True
  End Function 'CheckSumCodeFromFile

  Public Overrides Sub StoreFileDetails(fileName As String)

    ' Folder and name are kept apart in dialog slot 25, which both the open and save dialogs start
    ' from.
    sFileDlg(25).sPath = GetPath(fileName)
    sFileDlg(25).sFileName = GetFilename(fileName)
  End Sub 'StoreFileDetails


  ''' <summary>
  ''' With both arguments empty it returns the current software version and system names. Otherwise
  ''' both must parse as integers, and a software string longer than five characters sets plus:
  ''' "123456" gives True, "12345" False. If either fails to parse, two empty strings are returned.
  ''' </summary>
  Public Overrides Function GetSystemInfo(Optional sHardwareTyp As String = "", Optional sSoftware As String = "") As String()
    Dim plus = False
    If sHardwareTyp = "" And sSoftware = "" Then
      Return {sProperties.sSoftwareVersionName, sProperties.sSystemName}
    Else
      Dim versionInfo = New VersionStruct
      Dim htyp = Integer.MinValue
      Dim hSw = Integer.MinValue
      If Integer.TryParse(sHardwareTyp, htyp) And Integer.TryParse(sSoftware, hSw) Then
        plus = sSoftware.Length > 5
        versionInfo.lHardwareTyp = htyp
        versionInfo.lSoftware = hSw
        Dim systemProp = GetSystemProperties(versionInfo, plus)
        Return {systemProp.sSoftwareVersionName, systemProp.sSystemName}
      Else
        Return {String.Empty, String.Empty}
      End If
    End If
  End Function

  ''' <summary>
  ''' Names whose extension contains "plc" use the base reader; other files are read as text, and
  ''' two PLC info entries and the first [SW] value become the contents. Empty content yields a
  ''' default LoadedFileInfo, which CheckSumCodeFromFile rejects if its PlcCode is empty.
  ''' </summary>
  Protected Overrides Function ExtractPlcCodeFromFile(sfileName As String) As LoadedFileInfo
    If System.IO.Path.GetExtension(sfileName).ToLowerInvariant().Contains("plc") Then
      Return MyBase.ExtractPlcCodeFromFile(sfileName)
    End If

    Dim content As String = String.Empty
    content = Params.GetContentFromFile(sfileName)
    If (Not String.IsNullOrEmpty(content)) Then
      Return New LoadedFileInfo(sfileName, Nothing, New String() {Params.GetPLCInfo(content, 0), _
                                                                  Params.GetPLCInfo(content, 1), _
                                                                  Params.GetProfileString(content, "[SW]", 1)})
    Else
      Return New LoadedFileInfo()
    End If

  End Function 'ExtractPlcCodeFromFile

  ''' <summary>
  ''' Get the filename from saving dialog box
  ''' </summary>
  ''' <returns>
  ''' filename of plccode.plc file
  ''' </returns>
  Protected Overrides Function ChoosePlcFileName() As String
    ' Proposes the remembered name without extension so AddExtension adds .plc; a confirmed choice
    ' updates sFileDlg(25) and is returned, while cancel or an exception returns an empty string.
    Dim dummy = New DummyForm
    Dim fileInfo As New SaveFileDialog

    Try

      With fileInfo
        .FileName = System.IO.Path.GetFileNameWithoutExtension(sFileDlg(25).sFileName)
        .InitialDirectory = sFileDlg(25).sPath
        .Filter = sLanguage(2250).Replace("zzz", sLanguage(2330)) + " (*.plc)|*.plc"
        .DefaultExt = "plc"
        .Title = sLanguage(1934)
        .AddExtension = True
        .CheckFileExists = False
        If .ShowDialog(LoadiniDialog(dummy, .Title)) = DialogResult.OK Then
          SaveiniDialog(dummy)
          sFileDlg(25).sPath = GetPath(.FileName)
          sFileDlg(25).sFileName = GetFilename(.FileName)
          ChoosePlcFileName = .FileName

        Else
          SaveiniDialog(dummy)
          ChoosePlcFileName = String.Empty

          ' no more prozessing
          Exit Function

        End If
      End With

    Catch ex As Exception
      ChoosePlcFileName = String.Empty
      GlobalErrorHandler()
    End Try
  End Function 'ChoosePlcFileName


  Private Sub frmPLC_Editor_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
    ' Settings are saved on every close, including the one forced by a version change.
    Me.SaveIni()
    bPlcEditorActiv = False
  End Sub
#End Region

End Class
