' Runs when the form loads: it gathers the numbered labels and group boxes into their control
' arrays, places the window, then reads the configured parameter file to fill the info tabs. For
' each channel type it counts the channels whose configured type matches and stores that in a
' wMax...Count field, before the Show... routines run. If there is no file path or the file is
' missing, the channel tabs are hidden instead. Governor and hardware identity info are shown on
' every path, then the tpKG tab is selected, texts are translated and the loaded flag is set.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form

    Private Sub frmGovernorInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Short
        Dim objControl As Object

        ' The wait cursor stays until it is reset to the default near the end of this handler.
        Cursor.Current = Cursors.WaitCursor

        'Label control array
        I = 0
        ' Controls are looked up by name with a rising index starting at 0, and the loop stops at
        ' the first missing name, so indexes must be contiguous; with _lblHWConfig_0, _1 and _3
        ' present, only 0 and 1 join the array.
        Do
            objControl = ReflectionInfo.GetControlByName("_lblHWConfig_" & I, Me)
            If VB.IsNothing(objControl) Then Exit Do
            lblHWConfig.SetIndex(CType(objControl, System.Windows.Forms.Label), I) 'Add Control to array
            I = CShort(I + 1)
        Loop

        I = 0
        Do
            objControl = ReflectionInfo.GetControlByName("_lblShowHWConfig_" & I, Me)
            If VB.IsNothing(objControl) Then Exit Do
            lblShowHWConfig.SetIndex(CType(objControl, System.Windows.Forms.Label), I) 'Add Control to array
            I = CShort(I + 1)
        Loop

        'Label control array
        I = 0
        Do
            objControl = ReflectionInfo.GetControlByName("_lblUnitConfigName_" & I, Me)
            If VB.IsNothing(objControl) Then Exit Do
            lblUnitConfigName.SetIndex(CType(objControl, System.Windows.Forms.Label), I) 'Add Control to array
            I = CShort(I + 1)
        Loop

        I = 0
        Do
            objControl = ReflectionInfo.GetControlByName("_lblUnitConfigValue_" & I, Me)
            If VB.IsNothing(objControl) Then Exit Do
            lblUnitConfigValue.SetIndex(CType(objControl, System.Windows.Forms.Label), I) 'Add Control to array
            I = CShort(I + 1)
        Loop

        'Groupbox control array
        I = 0
        Do
            objControl = ReflectionInfo.GetControlByName("_fraUnitConfig_" & I, Me)
            If VB.IsNothing(objControl) Then Exit Do
            fraUnitConfig.SetIndex(CType(objControl, System.Windows.Forms.GroupBox), I) 'Add Control to array
            I = CShort(I + 1)
        Loop

        ' bInit is True for the rest of the setup and is cleared just before the loaded flag is
        ' set.
        bInit = True

        SetWinStartPos(Me)

        ' Both flags are cleared before the file is read, so they start False whether or not a
        ' file is loaded.
        bUnitConfig = False
        bSerialNumber = False
        Try
            ' With VB And both conditions are evaluated; the block runs only when the path is
            ' non-empty and the file exists.
            If sOpenConfigFile <> "" And IO.File.Exists(sOpenConfigFile) Then

                sInOutInfo.Initialize()
                'open file and get cdation
                GetInOutList(OpenParFile(sOpenConfigFile), sInOutInfo, 7)

                With sInOutInfo

                    'analogue inputs
                    wMaxAnalogInCount = 0
                    ' Each count is reset to 0 first and channels are checked from 1 to the
                    ' maximum, so a maximum of 0 leaves the count at 0.
                    For I = 1 To .wMaxAnalogIn
                        If IsChannelType(I, eIoType.Analog_Fixed_Input, -1) Then wMaxAnalogInCount = wMaxAnalogInCount + 1
                    Next I

                    'temperatur inputs
                    wMaxTempInCount = 0
                    For I = 1 To .wMaxTempIn
                        ' With a fixed port layout, temperature channels follow the analog inputs,
                        ' so with wMaxAnalogIn = 8, temperature input 1 is checked as channel 9.
                        If sProperties.bPortConfigurationVariable = True Then
                            If IsChannelType(I, eIoType.Temperatur_Input, -1) Then wMaxTempInCount = wMaxTempInCount + 1
                        Else 'Fix
                            If IsChannelType(CShort(I + .wMaxAnalogIn), eIoType.Temperatur_Input, -1) Then wMaxTempInCount = wMaxTempInCount + 1
                        End If
                    Next I

                    'PWM inputs
                    wMaxPWMInCount = 0
                    For I = 1 To .wMaxPWMIn
                        If IsChannelType(I, eIoType.PWM_Input, -1) Then wMaxPWMInCount = wMaxPWMInCount + 1
                    Next I

                    'Frequence inputs
                    wMaxFreqInCount = 0
                    For I = 1 To .wMaxFreqIn
                        If IsChannelType(I, eIoType.Frequence_Input, -1) Then wMaxFreqInCount = wMaxFreqInCount + 1
                    Next I

                    'digital inputs
                    wMaxDigitalInCount = 0
                    For I = 1 To .wMaxDigitalIn
                        If IsChannelType(I, eIoType.Digital_Input, -1) Then wMaxDigitalInCount = wMaxDigitalInCount + 1
                    Next I

                    'analogue outputs
                    wMaxAnalogOutCount = 0
                    For I = 1 To .wMaxAnalogOut
                        If IsChannelType(I, eIoType.Analog_Output, -1) Then wMaxAnalogOutCount = wMaxAnalogOutCount + 1
                    Next I

                    'PMW outputs
                    wMaxPWMOutCount = 0
                    For I = 1 To .wMaxPWMOut
                        If IsChannelType(I, eIoType.PWM_Output, -1) Then wMaxPWMOutCount = wMaxPWMOutCount + 1
                    Next I

                    'digital outputs
                    wMaxDigitalOutCount = 0
                    For I = 1 To .wMaxDigitalOut
                        If IsChannelType(I, eIoType.Digital_Output, -1) Then wMaxDigitalOutCount = wMaxDigitalOutCount + 1
                    Next I

                    InitSevList()

                    ShowAnalogInInfo()
                    ShowAnalogOutInfo()
                    ShowDigitalOutInfo()
                    ShowSensorInfo()
                    GetSwitchTab()
                    ShowDigitalInInfo()
                    ShowSwitchInfo()

                    ShowGovernorInfo()
                    ShowHWIdent()
                End With
            Else
                'If no valid file
                'Disable all tabs
                tpAO.TabVisible = False
                tptDo.TabVisible = False
                tpDI.TabVisible = False
                tpAI.TabVisible = False
                tpSensoren.TabVisible = False
                tpSwitch.TabVisible = False
            End If


        Catch ex As Exception
            ' The error text is shown and loading continues, so counts and tabs filled before the
            ' failure are kept.
            MessageBox.Show(ex.ToString)
        End Try

        ' These run on every path, including a missing file or an exception, so after a successful
        ' read they run a second time.
        ShowGovernorInfo()
        ShowHWIdent()

        tabControlUnit.SelectedTab = tpKG

        ' Copying the selected tab's help keyword and navigator to the form makes F1 on the form
        ' open that tab's help topic.
        HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabControlUnit.SelectedTab))
        HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabControlUnit.SelectedTab))

        SetLanguageText()

        bInit = False

        Cursor.Current = Cursors.Default

        ' Set last, after bInit is cleared, so it is True only once every step above has finished.
        bFormIsLoaded = True
    End Sub

End Class
