' Runs the overview window's life cycle: on load it collects designer controls with numeric name
' suffixes into indexed control arrays, wires their click and mouse-move handlers, obtains a set
' number, and then runs the initialization that later connection events repeat. InitOverview and
' ConnectionStatusChange share one sequence: InitOverviewParams, then InitInstrumentParams, then
' CheckVacantParam. When online, MakeOverviewSet then rebuilds the set from the nonzero
' lShowNumber entries; when offline, ShowOverviewOffline blanks every value caption. The flags
' bFormInit and bFormIsLoaded keep ResizeForm from running during load. bActualize is toggled by
' the start/stop button, and bOpenConfigFile decides which frames are visible and how far the
' window may be resized.
Option Strict Off
Option Explicit On

Imports PLC
Imports C1.Win.C1GaugeLib
Imports C1.Win.C1Chart


Partial Friend Class frmOverview
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' The help namespace is reassigned every time the form becomes visible, so it picks up
    ''' whatever Definitionen.sHelpFile holds at that moment rather than the value it had at load.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' The button text always names the opposite state: text 14 goes with bActualize True and text
    ''' 13 with False. This matches the load path, where SetLanguageText sets text 14 and bActualize
    ''' is then set True.
    ''' </summary>
    Private Sub cmdStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartStop.Click
        If bActualize Then
            bActualize = False
            cmdStartStop.Text = Definitionen.sLanguage(13)
        Else
            bActualize = True
            cmdStartStop.Text = Definitionen.sLanguage(14)
        End If
    End Sub

    ''' <summary>
    ''' Every key press on the form is forwarded with the form itself, so the key handling stays in
    ''' GlobalKeyHandler.
    ''' </summary>
    Private Sub frmOverview_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' The ini parameters are loaded before the Init* calls that depend on them. wOldPhase is reset
    ''' to 0 and phase picture 0 is shown to start the phase display fresh. The timer is enabled
    ''' both online and offline. Any exception is shown in a message box and skips the remaining
    ''' steps, which leaves the timer disabled.
    ''' </summary>
    Private Sub InitOverview()
        Try
            Call LoadIniParams()
            wOldPhase = 0
            picPhase(0).Visible = True
            Call InitOverviewParams()
            Call InitInstrumentParams()
            Call CheckVacantParam()
            If bOnline Then
                Call MakeOverviewSet()
                cmdStartStop.Enabled = True
            Else
                Call ShowOverviewOffline()
                cmdStartStop.Enabled = False
            End If
            tmrOverview.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the displayed values without touching the names. Sensor and switch loops use the live
    ''' counts, so a count of 0 runs no iterations. Phase, instrument, show and set-parameter loops
    ''' use fixed ranges of 11, 5, 5, 30 and 30 elements.
    ''' </summary>
    Private Sub ShowOverviewOffline()
        Dim lindex As Short

        For lindex = 0 To wSensorCount - 1
            panSensorValue(lindex).Caption = ""
        Next lindex

        ' The loop counter is offset by 30 and subtracted back, so the captions cleared are
        ' indices 0 to wSwitchCount-1; with wSwitchCount = 4 the counter runs 30..33 and clears
        ' panSwitchValue(0..3).
        For lindex = 30 To (30 + wSwitchCount) - 1
            panSwitchValue(lindex - 30).Caption = ""
        Next lindex

        ' Both LEDs go gray and the emergency-stop Tag is set to 0. The caption uses text 279,
        ' while SetLanguageText assigns text 278 to the same label.
        shpCommonAlarm.Image = myLEDs("gray")
        shpEmergencyStop.Image = myLEDs("gray")
        shpEmergencyStop.Tag = 0
        panEmergencyStop.Caption = sLanguage(279)

        ' Phase picture 0 is hidden here as well; InitOverview and the eChangeToOnline case make
        ' it visible again.
        For lindex = 0 To 10
            picPhase(lindex).Visible = False
        Next lindex
        For lindex = 0 To 4
            panInstrumentValue(lindex).Caption = ""
            panShowValue(lindex).Caption = ""
        Next lindex
        For lindex = 0 To 29
            panFirstSetParamValue(lindex).Caption = ""
        Next lindex
        For lindex = 0 To 29
            panSecondSetParamValue(lindex).Caption = ""
        Next lindex
    End Sub

    ''' <summary>
    ''' Rebuilds the overview set from scratch. The set is cleared first, then each of the 155
    ''' lShowNumber slots (0..154) that is nonzero is added in slot order, with zero marking an
    ''' empty slot. The Boolean result is whatever MakeSet returns for the finished set.
    ''' </summary>
    Public Function MakeOverviewSet() As Boolean

        Call ClearSet(wOverviewSetNumber, False)

        For lcount As Short = 0 To 154
            If lShowNumber(lcount) <> 0 Then
                Call AddToSet(lShowNumber(lcount), wOverviewSetNumber)
            End If
        Next

        MakeOverviewSet = MakeSet(wOverviewSetNumber)

    End Function

    ''' <summary>
    ''' Reacts to communication events by re-running parts of the initialization sequence. Which
    ''' steps run depends on the event, and the set is rebuilt only while bOnline is True, except on
    ''' the switch to online.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

        Select Case eStatus

            Case eCommStatus.eVersionChange

                ' In bootloader mode the overview closes instead of refreshing. Otherwise, on a
                ' change of system name, the set is cleared if online, and the window position and
                ' ini parameters are saved before sMySystemName changes. Only after that is the
                ' new name stored and its ini parameters loaded, so the order of these steps must
                ' be kept.
                If sProperties.bBootloader = False Then
                    ' did we switch to a new system
                    If sMySystemName <> sProperties.sSystemName Then
                        If bOnline Then
                            Call ClearSet(wOverviewSetNumber, False)
                        End If
                        Call IniSavePos(Me, "Overview")
                        'save ini params do not forget
                        Call SaveIniParams()
                        ' remember the system
                        sMySystemName = sProperties.sSystemName
                        'load inis for this system
                        Call LoadIniParams()
                    End If

                    'values Init funktions
                    wOldPhase = 0
                    ' After a version change, the same steps as InitOverview run, followed by
                    ' re-applying the window limits and the layout.
                    picPhase(0).Visible = True
                    'SetOverview
                    Call InitOverviewParams()
                    Call InitInstrumentParams()
                    Call CheckVacantParam()
                    If bOnline Then
                        Call MakeOverviewSet()
                    End If
                    InitOverviewWinPos()
                    ResizeForm()
                Else
                    Close()
                End If

            ' A parameter change reinitializes only the overview parameters and the set;
            ' instrument parameters and CheckVacantParam are not rerun.
            Case eCommStatus.eParamsChanged

                Call InitOverviewParams()
                If bOnline Then
                    Call MakeOverviewSet()
                End If

            ' Runs the InitOverview sequence without reloading ini parameters and without touching
            ' the window layout.
            Case eCommStatus.eVersionChangeParamsLoaded
                Call InitOverviewParams()
                Call InitInstrumentParams()
                Call CheckVacantParam()
                If bOnline Then
                    Call MakeOverviewSet()
                End If

            ' The start/stop button is disabled while offline, and every value caption is blanked.
            Case eCommStatus.eChangeToOffline
                cmdStartStop.Enabled = False
                Call ShowOverviewOffline()
            ' MakeOverviewSet is called here without checking bOnline. GetSet and ShowOverview
            ' then fetch and draw the values at once, after the phase display has been reset to
            ' phase picture 0.
            Case eCommStatus.eChangeToOnline
                cmdStartStop.Enabled = True
                'reload Phase Points
                wOldPhase = 0
                picPhase(0).Visible = True
                Call MakeOverviewSet()
                Call GetSet(wOverviewSetNumber)
                Call ShowOverview()
            ' A change in which bit parameters are shown only refreshes the overview parameters
            ' and vacant entries; the set is not rebuilt.
            Case eCommStatus.eBitParamsShowChange
                Call InitOverviewParams()
                Call CheckVacantParam()
            Case eCommStatus.eChangeParDef
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Applies the form font and the language texts to titles, frames and buttons. The
    ''' emergency-stop and common-alarm captions then get new Font objects. In each, the first
    ''' GetFontStyle flag is forced to True, and italic, underline and strikeout are copied from the
    ''' current font, along with its name, size and charset.
    ''' </summary>
    Public Sub SetLanguageText()
        Dim FontSty As System.Drawing.FontStyle = FontStyle.Regular
        Dim oldFont As System.Drawing.Font = Nothing
        Call SetFormFont(Me, "")
        Me.Text = sLanguage(273)
        fraSensor.Text = sLanguage(274)
        fraSwitch.Text = sLanguage(275)
        fraStatus.Text = sLanguage(277)
        panEmergencyStop.Caption = sLanguage(278)
        panCommonAlarm.Caption = sLanguage(280)
        fraPhase.Text = sLanguage(276)
        cmdStartStop.Text = sLanguage(14)
        cmdClose.Text = sLanguage(168)
        fraSetParam.Text = sLanguage(914)
        oldFont = panEmergencyStop.Font
        FontSty = GetFontStyle(True, oldFont.Italic, oldFont.Underline, oldFont.Strikeout)
        panEmergencyStop.Font = New Font(oldFont.Name, oldFont.Size, FontSty, GraphicsUnit.Point, oldFont.GdiCharSet)
        oldFont = panCommonAlarm.Font
        FontSty = GetFontStyle(True, oldFont.Italic, oldFont.Underline, oldFont.Strikeout)
        panCommonAlarm.Font = New Font(oldFont.Name, oldFont.Size, FontSty, GraphicsUnit.Point, oldFont.GdiCharSet)
    End Sub

    ''' <summary>
    ''' Each loop probes names "_prefix_0", "_prefix_1", and so on until a lookup returns Nothing,
    ''' and registers every control found at its suffix index. Numbering must therefore be
    ''' contiguous: if _picPhase_0 to _picPhase_10 exist, X ends at 11, but a missing _picPhase_3
    ''' would leave 4 to 10 unregistered. Clickable labels get their Click and MouseMove handlers
    ''' attached in the same pass.
    ''' </summary>
    Private Sub frmOverview_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim X As Short = 0

        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The form's Tag is set to kOverviewNumber.
            Me.Tag = kOverviewNumber 'MaxIniFunctions

            'new boxes can be added
            Dim pnlFirstSetParamElem As Panel = Nothing
            Do
                pnlFirstSetParamElem = CType(ReflectionInfo.GetControlByName("_fraFirstSetParamElem_" & X, Me), Panel)
                If Not IsNothing(pnlFirstSetParamElem) Then
                    Call fraFirstSetParamElem.SetIndex(pnlFirstSetParamElem, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim pnlSwitchElem As Panel = Nothing
            Do
                pnlSwitchElem = CType(ReflectionInfo.GetControlByName("_fraSwitchElem_" & X, Me), Panel)
                If Not IsNothing(pnlSwitchElem) Then
                    Call fraSwitchElem.SetIndex(pnlSwitchElem, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblFirstSetParamName As Label3D = Nothing
            Do
                lblFirstSetParamName = CType(ReflectionInfo.GetControlByName("_panFirstSetParamName_" & X, Me), Label3D)
                If Not IsNothing(lblFirstSetParamName) Then
                    Call panFirstSetParamName.SetIndex(lblFirstSetParamName, X)
                    AddHandler lblFirstSetParamName.Click, AddressOf panFirstSetParamName_ClickEvent
                    AddHandler lblFirstSetParamName.MouseMove, AddressOf panFirstSetParamName_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim picPhaseElem As PictureBox = Nothing
            Do
                picPhaseElem = CType(ReflectionInfo.GetControlByName("_picPhase_" & X, Me), PictureBox)
                If Not IsNothing(picPhaseElem) Then
                    Call picPhase.SetIndex(picPhaseElem, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim grpInstrument As GroupBox = Nothing
            Do
                grpInstrument = CType(ReflectionInfo.GetControlByName("_fraInstrument_" & X, Me), GroupBox)
                If Not IsNothing(grpInstrument) Then
                    Call fraInstrument.SetIndex(grpInstrument, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSecondSetParamName As Label3D = Nothing
            Do
                lblSecondSetParamName = CType(ReflectionInfo.GetControlByName("_panSecondSetParamName_" & X, Me), Label3D)
                If Not IsNothing(lblSecondSetParamName) Then
                    Call panSecondSetParamName.SetIndex(lblSecondSetParamName, X)
                    AddHandler lblSecondSetParamName.Click, AddressOf panSecondSetParamName_ClickEvent
                    AddHandler lblSecondSetParamName.MouseMove, AddressOf panSecondSetParamName_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblInstrumentValue As Label3D = Nothing
            Do
                lblInstrumentValue = CType(ReflectionInfo.GetControlByName("_panInstrumentValue_" & X, Me), Label3D)
                If Not IsNothing(lblInstrumentValue) Then
                    Call panInstrumentValue.SetIndex(lblInstrumentValue, X)
                    AddHandler lblInstrumentValue.Click, AddressOf panInstrumentValue_ClickEvent
                    AddHandler lblInstrumentValue.MouseMove, AddressOf panInstrumentValue_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblInstrumentName As Label3D = Nothing
            Do
                lblInstrumentName = CType(ReflectionInfo.GetControlByName("_panInstrumentName_" & X, Me), Label3D)
                If Not IsNothing(lblInstrumentName) Then
                    Call panInstrumentName.SetIndex(lblInstrumentName, X)
                    AddHandler lblInstrumentName.Click, AddressOf panInstrumentName_ClickEvent
                    AddHandler lblInstrumentName.MouseMove, AddressOf panInstrumentName_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblShowValue As Label3D = Nothing
            Do
                lblShowValue = CType(ReflectionInfo.GetControlByName("_panShowValue_" & X, Me), Label3D)
                If Not IsNothing(lblShowValue) Then
                    Call panShowValue.SetIndex(lblShowValue, X)
                    AddHandler lblShowValue.Click, AddressOf panShowValue_ClickEvent
                    AddHandler lblShowValue.MouseMove, AddressOf panShowValue_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblShowName As Label3D = Nothing
            Do
                lblShowName = CType(ReflectionInfo.GetControlByName("_panShowName_" & X, Me), Label3D)
                If Not IsNothing(lblShowName) Then
                    Call panShowName.SetIndex(lblShowName, X)
                    AddHandler lblShowName.Click, AddressOf panShowName_ClickEvent
                    AddHandler lblShowName.MouseMove, AddressOf panShowName_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSensorValue As Label3D = Nothing
            Do
                lblSensorValue = CType(ReflectionInfo.GetControlByName("_panSensorValue_" & X, Me), Label3D)
                If Not IsNothing(lblSensorValue) Then
                    Call panSensorValue.SetIndex(lblSensorValue, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSensorUnit As Label3D = Nothing
            Do
                lblSensorUnit = CType(ReflectionInfo.GetControlByName("_panSensorUnit_" & X, Me), Label3D)
                If Not IsNothing(lblSensorUnit) Then
                    Call panSensorUnit.SetIndex(lblSensorUnit, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSensorName As Label3D = Nothing
            Do
                lblSensorName = CType(ReflectionInfo.GetControlByName("_panSensorName_" & X, Me), Label3D)
                If Not IsNothing(lblSensorName) Then
                    Call panSensorName.SetIndex(lblSensorName, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSecondSetParamValue As Label3D = Nothing
            Do
                lblSecondSetParamValue = CType(ReflectionInfo.GetControlByName("_panSecondSetParamValue_" & X, Me), Label3D)
                If Not IsNothing(lblSecondSetParamValue) Then
                    Call panSecondSetParamValue.SetIndex(lblSecondSetParamValue, X)
                    AddHandler lblSecondSetParamValue.Click, AddressOf panSecondSetParamValue_ClickEvent
                    AddHandler lblSecondSetParamValue.MouseMove, AddressOf panSecondSetParamValue_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblInstrumentBack As Label3D = Nothing
            Do
                lblInstrumentBack = CType(ReflectionInfo.GetControlByName("_panInstrumentBack_" & X, Me), Label3D)
                If Not IsNothing(lblInstrumentBack) Then
                    Call panInstrumentBack.SetIndex(lblInstrumentBack, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSwitchValue As Label3D = Nothing
            Do
                lblSwitchValue = CType(ReflectionInfo.GetControlByName("_panSwitchValue_" & X, Me), Label3D)
                If Not IsNothing(lblSwitchValue) Then
                    Call panSwitchValue.SetIndex(lblSwitchValue, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSwitchName As Label3D = Nothing
            Do
                lblSwitchName = CType(ReflectionInfo.GetControlByName("_panSwitchName_" & X, Me), Label3D)
                If Not IsNothing(lblSwitchName) Then
                    Call panSwitchName.SetIndex(lblSwitchName, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblFirstSetParamValue As Label3D = Nothing
            Do
                lblFirstSetParamValue = CType(ReflectionInfo.GetControlByName("_panFirstSetParamValue_" & X, Me), Label3D)
                If Not IsNothing(lblFirstSetParamValue) Then
                    Call panFirstSetParamValue.SetIndex(lblFirstSetParamValue, X)
                    AddHandler lblFirstSetParamValue.Click, AddressOf panFirstSetParamValue_ClickEvent
                    AddHandler lblFirstSetParamValue.MouseMove, AddressOf panFirstSetParamValue_MouseMove
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblSecondSetParamUnit As Label3D = Nothing
            Do
                lblSecondSetParamUnit = CType(ReflectionInfo.GetControlByName("_panSecondSetParamUnit_" & X, Me), Label3D)
                If Not IsNothing(lblSecondSetParamUnit) Then
                    Call panSecondSetParamUnit.SetIndex(lblSecondSetParamUnit, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim lblFirstSetParamUnit As Label3D = Nothing
            Do
                lblFirstSetParamUnit = CType(ReflectionInfo.GetControlByName("_panFirstSetParamUnit_" & X, Me), Label3D)
                If Not IsNothing(lblFirstSetParamUnit) Then
                    Call panFirstSetParamUnit.SetIndex(lblFirstSetParamUnit, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim pnlSensorElem As Panel = Nothing
            Do
                pnlSensorElem = CType(ReflectionInfo.GetControlByName("_fraSensorElem_" & X, Me), Panel)
                If Not IsNothing(pnlSensorElem) Then
                    Call fraSensorElem.SetIndex(pnlSensorElem, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim pnlSecondSetParamElem As Panel = Nothing
            Do
                pnlSecondSetParamElem = CType(ReflectionInfo.GetControlByName("_fraSecondSetParamElem_" & X, Me), Panel)
                If Not IsNothing(pnlSecondSetParamElem) Then
                    Call fraSecondSetParamElem.SetIndex(pnlSecondSetParamElem, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            X = 0
            Dim ctlGaugeOverview As C1GaugeOverview = Nothing
            Do
                ctlGaugeOverview = CType(ReflectionInfo.GetControlByName("_gaugeOverview_" & X, Me), C1GaugeOverview)
                If Not IsNothing(ctlGaugeOverview) Then
                    Call gaugeOverview.SetIndex(ctlGaugeOverview, X)
                    X += 1
                Else
                    Exit Do
                End If
            Loop

            ' bFormInit stays True until the setup below is done, so the Resize handler does not
            ' call ResizeForm while sizes and positions are being set. The set number must be
            ' obtained before InitOverview, because MakeOverviewSet uses it. sMySystemName is
            ' recorded for the comparison made on a version change.
            bFormInit = True
            wOverviewSetNumber = GetNewSetNumber()
            sMySystemName = sProperties.sSystemName
            Call LoadItem()
            Call SetLanguageText()
            ' InitOverview is where the overview timer gets enabled.
            InitOverview()
            bActualize = True
            Call InitOverviewWinPos()
            ' Indices 0 to 4 are used directly, so at least five instrument values, show values
            ' and gauges must have been registered by the loops above.
            For X = 0 To 4
                panInstrumentValue(X).TextColor = Color.Yellow
                panShowValue(X).TextColor = Color.LimeGreen
                gaugeOverview(X).C1Gauge1.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
            Next X
            Call ResizeForm()
            ' InitInstrumentParams runs again here, after ResizeForm has laid out the controls.
            InitInstrumentParams()
            bFormInit = False
            ' bFormIsLoaded is set last, so resize handling starts only after a complete load.
            CommChangeTimeOut(True)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            bFormIsLoaded = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the size limits and the starting position. With bOpenConfigFile set, the sensor, switch
    ''' and set-parameter frames are shown. The width can then range from the right edge of
    ''' instrument 2 to that of instrument 4, plus two frame borders and 5 pixels; for example, a
    ''' right edge of 600 with a border of 4 gives a minimum width of 613. The height range runs
    ''' from sensor element 4 to sensor element 29.
    ''' </summary>
    Private Sub InitOverviewWinPos()
        Dim bLoaded As Boolean

        If bOpenConfigFile Then
            fraSensor.Visible = True
            fraSwitch.Visible = True
            fraSetParam.Visible = True

            MinimumSize = New System.Drawing.Size(fraInstrument(2).Right + (2 * SystemInformation.FrameBorderSize.Width) + 5, fraSwitch.Top + fraSensorElem(4).Bottom - 1 + fraButtons.Height)
            MaximumSize = New System.Drawing.Size(fraInstrument(4).Right + (2 * SystemInformation.FrameBorderSize.Width) + 5, fraSensor.Top + fraSensorElem(29).Bottom + SystemInformation.CaptionHeight + (4 * SystemInformation.FrameBorderSize.Width))
        Else
            ' Without a config file, minimum and maximum heights are the same expression, so only
            ' the width can be changed, between the instrument 2 and instrument 4 limits.
            MinimumSize = New System.Drawing.Size(fraInstrument(2).Right + 2 * SystemInformation.FrameBorderSize.Width + 5, fraInstrument(0).Height + fraButtons.Height + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width)
            MaximumSize = New System.Drawing.Size(fraInstrument(4).Right + 2 * SystemInformation.FrameBorderSize.Width + 5, fraInstrument(0).Height + fraButtons.Height + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width)
            fraSensor.Visible = False
            fraSwitch.Visible = False
            fraSetParam.Visible = False
        End If
        ' When no saved position is found, the form takes its minimum size. It is centred
        ' horizontally and placed a third of the way down, using the main form's width and height.
        ' For example, a main width of 1200 and a form width of 600 give Left = 300.
        bLoaded = IniLoadPos(Me, "Overview")

        If bLoaded = False Then
            Size = MinimumSize
            Left = CInt((AS_module.gfrmMain.Width - Width) / 2)
            Top = CInt((AS_module.gfrmMain.Height - Height) / 3)
        End If
    End Sub

    ''' <summary>
    ''' ResizeForm is skipped until the load has finished and while bFormInit marks an
    ''' initialization in progress.
    ''' </summary>
    Private Sub frmOverview_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If bFormIsLoaded Then
            If bFormInit = False Then
                Call ResizeForm()
            End If
        End If
    End Sub

End Class
