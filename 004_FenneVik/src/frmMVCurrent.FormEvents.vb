' Runs the measurement form that charts a valve current: it samples over the serial link while
' running, lets the user set the limits of three chart axes and edit valve set values that are
' written straight to device parameters. Load groups the numbered text boxes and labels into
' indexed control arrays, restores settings, and then passes the connection state into
' ConnectionStatusChange, which also handles later online, offline and access changes. The Min,
' Max and set-value boxes share one input pattern: Enter selects all their text, KeyDown commits
' the value, and Leave commits by posing as Enter. Index 0 of sGraphOut is the time base (AxisX),
' 1 the current (AxisY) and 2 the current gradient (AxisY2), the same order SaveIni uses.
' bPictureUpdate and bMVCurrentHighSpeed are always set together, and the Start/Stop button text
' doubles as the remembered running state.
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMVCurrent
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents cmdCaptureReference As System.Windows.Forms.Button
    Public WithEvents _lblAdjustValueUnit_11 As System.Windows.Forms.Label
    ''' <summary>
    ''' MakeControlArrays finds this box by its name, so it must keep the _txtAdjustValue_&lt;n&gt;
    ''' pattern with no gap in the numbering.
    ''' </summary>
    Public WithEvents _txtAdjustValue_11 As System.Windows.Forms.TextBox
    Public WithEvents _lblAdjustValue_11 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Each time the form becomes visible the help provider is pointed at the current help file
    ''' again; hiding the form leaves it unchanged.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(sender As System.Object, _
          e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' For each name prefix, looks up controls named prefix_0, prefix_1, and so on, and registers
    ''' each one under its number until the first missing number. A gap therefore ends the scan, and
    ''' controls after it are never registered. Text boxes also get their Enter, MouseUp, KeyDown
    ''' and Leave handlers. A second call would attach every handler again, so Load runs it only
    ''' once. Any exception is shown in a message box, and the arrays that were not yet built stay
    ''' empty.
    ''' </summary>
    Private Sub MakeControlArrays()

        Try
            Dim i As Short
            Dim txtTemp As TextBox = Nothing
            Dim lblTemp As System.Windows.Forms.Label = Nothing

            ' Example: with boxes _txtAdjustValue_0 to _txtAdjustValue_11, indices 0 to 11 are
            ' registered, and the lookup for 12 returns Nothing and ends the loop.
            i = 0
            Do
                txtTemp = ReflectionInfo.GetControlByName("_txtAdjustValue_" & CStr(i), Me)
                If Not IsNothing(txtTemp) Then
                    txtAdjustValue.SetIndex(txtTemp, i)
                    AddHandler txtTemp.Enter, AddressOf txtAdjustValue_Enter
                    AddHandler txtTemp.MouseUp, AddressOf txtAdjustValue_MouseUp
                    AddHandler txtTemp.KeyDown, AddressOf txtAdjustValue_KeyDown
                    AddHandler txtTemp.Leave, AddressOf txtAdjustValue_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                txtTemp = ReflectionInfo.GetControlByName("_txtMax_" & CStr(i), Me)
                If Not IsNothing(txtTemp) Then
                    txtMax.SetIndex(txtTemp, i)
                    AddHandler txtTemp.Enter, AddressOf txtMax_Enter
                    AddHandler txtTemp.MouseUp, AddressOf txtMax_MouseUp
                    AddHandler txtTemp.KeyDown, AddressOf txtMax_KeyDown
                    AddHandler txtTemp.Leave, AddressOf txtMax_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                txtTemp = ReflectionInfo.GetControlByName("_txtMin_" & CStr(i), Me)
                If Not IsNothing(txtTemp) Then
                    txtMin.SetIndex(txtTemp, i)
                    AddHandler txtTemp.Enter, AddressOf txtMin_Enter
                    AddHandler txtTemp.MouseUp, AddressOf txtMin_MouseUp
                    AddHandler txtTemp.KeyDown, AddressOf txtMin_KeyDown
                    AddHandler txtTemp.Leave, AddressOf txtMin_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The label arrays are display-only, so they get no handlers.
            i = 0
            Do
                lblTemp = ReflectionInfo.GetControlByName("_lblActValue_" & CStr(i), Me)
                If Not IsNothing(lblTemp) Then
                    lblActValue.SetIndex(lblTemp, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                lblTemp = ReflectionInfo.GetControlByName("_lblAdjustValue_" & CStr(i), Me)
                If Not IsNothing(lblTemp) Then
                    lblAdjustValue.SetIndex(lblTemp, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                lblTemp = ReflectionInfo.GetControlByName("_lblAdjustValueUnit_" & CStr(i), Me)
                If Not IsNothing(lblTemp) Then
                    lblAdjustValueUnit.SetIndex(lblTemp, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                lblTemp = ReflectionInfo.GetControlByName("_lblUnit_" & CStr(i), Me)
                If Not IsNothing(lblTemp) Then
                    lblUnit.SetIndex(lblTemp, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: the control arrays must exist before InitForm and the status handlers
    ''' index them, and the axis arrays are sized to three entries (0 to 2) before LoadIni and the
    ''' rest run. The button text is set to sLanguage(14) before the online status call, so the
    ''' online branch treats the form as running and starts sampling at once. bFormIsLoaded is set
    ''' last, so Resize does nothing while loading.
    ''' </summary>
    Private Sub frmMVCurrent_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            ' The first three series of chart group 0 start hidden.
            chaGraph.ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Hide
            chaGraph.ChartGroups(0).ChartData(1).Display = SeriesDisplayEnum.Hide
            chaGraph.ChartGroups(0).ChartData(2).Display = SeriesDisplayEnum.Hide

            Me.Tag = kMVCurrentNumber
            MakeControlArrays()

            wResolutionMax = 100
            wSampleStart = 0

            InitForm()

            ' ReDim to upper bound 2 gives one entry per axis: time base, current and gradient.
            ReDim sGraphOut.fGraphMin(2)
            ReDim sGraphOut.fGraphMax(2)


            LoadIni()
            CheckAndInitMVCurrent()
            IniLoadPos(Me, "MVCurrent")

            cmdStartStop.Text = sLanguage(14)

            If bOnline Then
                ConnectionStatusChange(eCommStatus.eChangeToOnline)
            Else
                ConnectionStatusChange(eCommStatus.eChangeToOffline)
            End If
            ' This is called after the online or offline call, so the set-value boxes get their
            ' enabled state from the access level in either case.
            ConnectionStatusChange(eCommStatus.eParamAccessChange)

            ' If neither timing parameter number is set, there is nothing to show, so the timing
            ' checkbox is disabled.
            If (lRiseTimeParNo = 0) And (lFlyTimeParNo = 0) Then chkShowTiming.Enabled = False
            bMVCurrentActive = True
            bFormIsLoaded = True


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        CurvePrint()
    End Sub

    ''' <summary>
    ''' Switches between running and stopped. Running shows sLanguage(14) and stopped shows
    ''' sLanguage(13). Offline, only the flags and text change and no command is sent; the online
    ''' branch of ConnectionStatusChange later resumes from the button text.
    ''' </summary>
    Private Sub cmdStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click

        If bPictureUpdate Then
            bPictureUpdate = False
            bMVCurrentHighSpeed = False
            cmdStartStop.Text = sLanguage(13)
            If bOnline Then
                StopSampling()
            End If
        Else
            bPictureUpdate = True
            bMVCurrentHighSpeed = True
            cmdStartStop.Text = sLanguage(14)
            If bOnline Then
                SetSampleInfo()
            End If
        End If

    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus,
            Optional ByVal lParamChangeNumber As Integer = 0,
            Optional ByVal bParamChangeApply As Boolean = False)

        Dim i As Short
        Select Case eStatus
            ' Supported: the form and the sampling setup are rebuilt for the new program state.
            Case eCommStatus.eVersionChange
                If Not sGovernor.bMVCurrentMeasurement Then
                    'Unterstützung im neuen Prog.-Stand gestrichen, deshalb abmelden
                    Me.Close()
                Else
                    InitForm()
                    CheckAndInitMVCurrent()
                End If
            ' Offline, the sampling controls are disabled and both update flags are cleared, but
            ' the button text is kept so the running state can be restored.
            Case eCommStatus.eChangeToOffline
                cmdStartStop.Enabled = False
                udCylNo.Enabled = False
                udSampleResolution.Enabled = False
                udSampleStart.Enabled = False
                bPictureUpdate = False
                bMVCurrentHighSpeed = False
                lDeltaSampleTime = 0

            ' The running state is restored only when the button text shows the running caption,
            ' so a user who stopped sampling stays stopped after reconnecting.
            Case eCommStatus.eChangeToOnline
                CheckAndInitMVCurrent()
                cmdStartStop.Enabled = True
                udCylNo.Enabled = True
                udSampleResolution.Enabled = True
                udSampleStart.Enabled = True
                If cmdStartStop.Text = sLanguage(14) Then
                    bPictureUpdate = True
                    bMVCurrentHighSpeed = True
                End If
                CheckParamChange()

                SetSampleInfo()
            Case eCommStatus.eParamAccessChange

                ' The loop covers indices 0 to 11, so at least twelve set-value boxes must have
                ' been registered, or indexing throws.
                If Not bFullAccess Then
                    For i = 0 To 11
                        txtAdjustValue(i).Enabled = False
                    Next i
                    fraMVSetValues.Enabled = False
                Else
                    For i = 0 To 11
                        txtAdjustValue(i).Enabled = True
                    Next i
                    fraMVSetValues.Enabled = True
                End If


            Case eCommStatus.eParamsChanged
                CheckParamChange()
            Case eCommStatus.eChangeParDef
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' The Start/Stop caption follows bPictureUpdate. lMVSetValueIndex needs at least six entries,
    ''' because element 5 decides whether the fourth set-value label gets the suffix 1.
    ''' </summary>
    Public Sub SetLanguageText()

        ShowFormCaption()

        tpAdjustment.Text = sLanguage(1966)
        tpDisplay.Text = sLanguage(1965)
        lblCrank.Text = sLanguage(1964)
        lblSpeed.Text = sLanguage(1963)
        lblCurrentGradient.Text = sLanguage(1962)
        fraBorders.Text = sLanguage(1957)
        chkCurrentGradient.Text = sLanguage(1961)
        chkShowReference.Text = sLanguage(1960)
        fraCurrentValues.Text = sLanguage(430)
        fraDisplay.Text = sLanguage(1956)
        lblCylNo.Text = sLanguage(1967)
        lblSampleTime.Text = sLanguage(1959)
        lblSampleResolution.Text = sLanguage(1183)


        If bPictureUpdate Then
            cmdStartStop.Text = sLanguage(14)
        Else
            cmdStartStop.Text = sLanguage(13)
        End If


        cmdPrint.Text = sLanguage(157)
        cmdClose.Text = sLanguage(168)
        If lMVSetValueIndex(5) > 0 Then
            lblAdjustValue(3).Text = "Hold Current 1"
        Else
            lblAdjustValue(3).Text = "Hold Current"
        End If

    End Sub

    ''' <summary>
    ''' Writes the three axis ranges in index order (time base, current, gradient), plus the
    ''' resolution, cylinder, sample start and three checkbox states, to the MVCurrent section.
    ''' </summary>
    Private Sub SaveIni()

        Dim sSec As String = ""

        sSec = "MVCurrent"

        SetRegistry(sSec, "TimeBaseMin", sGraphOut.fGraphMin(0))
        SetRegistry(sSec, "TimeBaseMax", sGraphOut.fGraphMax(0))
        SetRegistry(sSec, "CurrentMin", sGraphOut.fGraphMin(1))
        SetRegistry(sSec, "CurrentMax", sGraphOut.fGraphMax(1))
        SetRegistry(sSec, "CurGradMin", sGraphOut.fGraphMin(2))
        SetRegistry(sSec, "CurGradMax", sGraphOut.fGraphMax(2))
        SetRegistry(sSec, "Resolution", wResolutionNo)
        SetRegistry(sSec, "Cylinder", wCylIndex)
        SetRegistry(sSec, "SampleStart", wSampleStart)
        SetRegistry(sSec, "ShowTiming", chkShowTiming.CheckState)
        SetRegistry(sSec, "ShowInjectValues", chkShowInjectValues.CheckState)
        SetRegistry(sSec, "ShowGradient", chkCurrentGradient.CheckState)


    End Sub

    Private Sub frmMVCurrent_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize


        If bFormIsLoaded Then
            If bMVCurrentActive And (Not WindowState = System.Windows.Forms.FormWindowState.Minimized) Then

            End If
        End If


    End Sub

    ''' <summary>
    ''' While online, sampling is stopped before the settings are saved. The active flags and the
    ''' global reference to this form are then cleared.
    ''' </summary>
    Private Sub frmMVCurrent_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed

        If bOnline Then StopSampling()
        IniSavePos(Me, "MVCurrent")
        SaveIni()
        bMVCurrentActive = False
        bMVCurrentHighSpeed = False
        gfrmMVCurrent = Nothing


    End Sub
    Private Sub frmMVCurrent_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Control.MouseButtons is zero when focus arrives with no mouse button held.
    ''' </summary>
    Private Sub txtMax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Short = txtMax.GetIndex(eventSender)

        ' Entering by keyboard selects all at once. When entering by mouse, Tag stays False so
        ' MouseUp does the select-all after the click, as in the Min and Adjust boxes.
        If System.Windows.Forms.Control.MouseButtons = 0 Then

            txtMax(Index).SelectAll()
            txtMax(Index).Tag = True
        Else
            txtMax(Index).Tag = False
        End If


    End Sub
    ''' <summary>
    ''' Selects all only on the first mouse-up after a mouse entry, and only if the user has not
    ''' dragged a selection. Tag then becomes True, so later clicks place the caret normally.
    ''' </summary>
    Private Sub txtMax_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMax.GetIndex(eventSender)

        If txtMax(Index).Tag = False And txtMax(Index).SelectionLength = 0 Then
            txtMax(Index).Tag = True
            txtMax(Index).SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Leaving the box commits it the same way Enter does: a valid value is applied, otherwise the
    ''' text reverts. Tag is then reset for the next entry.
    ''' </summary>
    Private Sub txtMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short
        Index = txtMax.GetIndex(eventSender)

        txtMax_KeyDown(txtMax(Index), New KeyEventArgs(Keys.Enter))
        txtMax(Index).Tag = False
    End Sub
    Private Sub txtMin_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMin.GetIndex(eventSender)

        If System.Windows.Forms.Control.MouseButtons = 0 Then

            txtMin(Index).SelectAll()
            txtMin(Index).Tag = True
        Else
            txtMin(Index).Tag = False
        End If

    End Sub
    Private Sub txtMin_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMin.GetIndex(eventSender)

        If txtMin(Index).Tag = False And txtMin(Index).SelectionLength = 0 Then
            txtMin(Index).Tag = True
            txtMin(Index).SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Up and Down move focus with wrap-around, so Up on the first box goes to the last. On Enter,
    ''' a value is accepted only if it is below the current upper limit. It is then raised to the
    ''' parameter's lower limit if needed, and the axis is touched only when the value changed.
    ''' </summary>
    Private Sub txtMin_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Dim Index As Short = txtMin.GetIndex(eventSender)
        Dim dMin As Double

        Select Case KeyCode

            Case System.Windows.Forms.Keys.Up
                If Index = 0 Then
                    Index = txtMin.Count - 1
                Else
                    Index = Index - 1
                End If
                txtMin(Index).Focus()
                Exit Sub

            Case System.Windows.Forms.Keys.Down
                If Index = txtMin.Count - 1 Then
                    Index = 0
                Else
                    Index = Index + 1
                End If
                txtMin(Index).Focus()
                Exit Sub

            Case System.Windows.Forms.Keys.Enter
                dMin = TextToDouble(txtMin(Index).Text)

                ' Example: with upper limit 100 and parameter minimum 0, typing -5 stores 0, while
                ' typing 150 is rejected and the old lower limit stays.
                If dMin < sGraphOut.fGraphMax(Index) Then
                    If dMin < sGraph(Index).fParMin Then dMin = sGraph(Index).fParMin

                    If Not dMin = sGraphOut.fGraphMin(Index) Then
                        sGraphOut.fGraphMin(Index) = dMin

                        Select Case Index
                            Case 0
                                chaGraph.ChartArea.AxisX.Min = dMin
                            Case 1
                                chaGraph.ChartArea.AxisY.Min = dMin
                            Case 2
                                chaGraph.ChartArea.AxisY2.Min = dMin
                        End Select


                    End If
                End If
                ' The text is always rewritten from the stored limit, so rejected or clamped input
                ' shows the value actually in use.
                txtMin(Index).Text = Format(sGraphOut.fGraphMin(Index), sGraph(Index).sFormat)
                txtMin(Index).SelectAll()
        End Select
    End Sub
    Private Sub txtMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short
        Index = txtMin.GetIndex(eventSender)

        txtMin_KeyDown(txtMin(Index), New KeyEventArgs(Keys.Enter))
        txtMin(Index).Tag = False
    End Sub
    ''' <summary>
    ''' Same keyboard-or-mouse selection rule as the Min and Max boxes.
    ''' </summary>
    Private Sub txtAdjustValue_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtAdjustValue.GetIndex(eventSender)

        If System.Windows.Forms.Control.MouseButtons = 0 Then
            txtAdjustValue(Index).SelectAll()
            txtAdjustValue(Index).Tag = True
        Else
            txtAdjustValue(Index).Tag = False
        End If

    End Sub
    Private Sub txtAdjustValue_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtAdjustValue.GetIndex(eventSender)

        If txtAdjustValue(Index).Tag = False And txtAdjustValue(Index).SelectionLength = 0 Then
            txtAdjustValue(Index).Tag = True
            txtAdjustValue(Index).SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' The set value is committed on leaving, through the Enter path of KeyDown.
    ''' </summary>
    Private Sub txtAdjustValue_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short
        Index = txtAdjustValue.GetIndex(eventSender)
        txtAdjustValue_KeyDown(txtAdjustValue.Item(Index), New KeyEventArgs(Keys.Enter))
        txtAdjustValue(Index).Tag = False
    End Sub

    ''' <summary>
    ''' Sends the sample request command. GetSample calls ReadSample right after it to take the
    ''' reply.
    ''' </summary>
    Private Sub StartSample()
        SendBytes("d" & Chr(10))
    End Sub

    ''' <summary>
    ''' Draws the threshold as a horizontal segment in series 1 of chart group 1. It starts at X =
    ''' fMVValue(0), has length fMVValue(1), and sits at the negative of fMVValue(4). Example: 2, 3
    ''' and 5 give a line from (2, -5) to (5, -5).
    ''' </summary>
    Private Sub UpdateBipThreshold()

        With chaGraph.ChartGroups(1).ChartData(1)

            .PointData.Length = 2
            .X(0) = fMVValue(0)
            .Y(0) = -fMVValue(4)
            .X(1) = fMVValue(0) + fMVValue(1)
            .Y(1) = -fMVValue(4)

        End With

    End Sub

    ''' <summary>
    ''' Returns -1 when GetResponse reports 0, and 0 otherwise. In both cases bGotFirstSample is
    ''' cleared, so the next run starts without a first sample.
    ''' </summary>
    Private Function StopSampling() As Short

        SendBytes("d" & Chr(11) & Chr(0) & Chr(255) & Chr(0) & Chr(0))

        If GetResponse(fGlobalTimeout) = 0 Then
            StopSampling = -1
        Else
            StopSampling = 0
        End If

        bGotFirstSample = False

    End Function

    ''' <summary>
    ''' The range 1 to 3 is the default, and it stays if the reply times out, is short, or carries
    ''' only two bytes. Otherwise the second word of the reply is read as bit flags on top of a base
    ''' range of 2 to 2.
    ''' </summary>
    Private Sub GetSamplePotential()

        wSampleIndexMin = 1
        wSampleIndexMax = 3

        SendBytes("d" & Chr(12))
        ' The checksum total is zeroed before this reply is read.
        lChecksum = 0
        Dim Response As Integer
        If WaitForBytes(2, fGlobalTimeout) Then
            Dim NoOfBytes As Integer = ReadWord()
            If NoOfBytes = 2 Then
                If WaitAndTestChecksum(fGlobalTimeout) Then
                    'Immer ok, wenn Drehzahl<= 0
                End If
            Else
                If WaitForBytes(NoOfBytes, fGlobalTimeout) Then
                    Response = ReadWord()
                    Response = ReadWord()


                    wSampleIndexMin = 2
                    wSampleIndexMax = 2

                    ' Later tests override earlier ones: bit 4 beats bit 1 for the minimum, and
                    ' the highest of bits 2, 8, 16 and 32 sets the maximum. Example: 1+4+32 = 37
                    ' gives a range of 0 to 6, and 0 leaves 2 to 2.
                    If Response And 1 Then wSampleIndexMin = 1
                    If Response And 4 Then wSampleIndexMin = 0
                    If Response And 2 Then wSampleIndexMax = 3
                    If Response And 8 Then wSampleIndexMax = 4
                    If Response And 16 Then wSampleIndexMax = 5
                    If Response And 32 Then wSampleIndexMax = 6


                    If NoOfBytes > 6 Then
                    End If
                Else
                    'Nicht genügend Daten angekommen
                End If

            End If
        Else
            'Timeout Error
        End If

    End Sub

    ''' <summary>
    ''' The request must go out before the reply is read.
    ''' </summary>
    Private Sub GetSample()

        StartSample()
        ReadSample()

    End Sub

    ''' <summary>
    ''' Up/Down move between the upper-limit boxes; Enter takes the upper axis limit (above the lower
    ''' one, at most the parameter's upper limit), as txtMin_KeyDown does the lower one.
    ''' </summary>
    Private Sub txtMax_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim Index As Short = txtMax.GetIndex(eventSender)
        Dim dMax As Double

        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Up
                ' Wraps around like the Min boxes: Up from index 0 goes to the last box.
                Index = If(Index = 0, CShort(txtMax.Count - 1), CShort(Index - 1))
                txtMax(Index).Focus()
            Case System.Windows.Forms.Keys.Down
                Index = If(Index = txtMax.Count - 1, CShort(0), CShort(Index + 1))
                txtMax(Index).Focus()
            Case System.Windows.Forms.Keys.Enter
                dMax = TextToDouble(txtMax(Index).Text)
                ' Example: with lower limit 0 and parameter maximum 200, typing 250 stores 200 and
                ' typing -10 is rejected; the text is then rewritten from the stored limit.
                If dMax > sGraphOut.fGraphMin(Index) Then
                    If dMax > sGraph(Index).fParMax Then dMax = sGraph(Index).fParMax
                    If Not dMax = sGraphOut.fGraphMax(Index) Then
                        sGraphOut.fGraphMax(Index) = dMax
                        Select Case Index
                            Case 0
                                chaGraph.ChartArea.AxisX.Max = dMax
                            Case 1
                                chaGraph.ChartArea.AxisY.Max = dMax
                            Case 2
                                chaGraph.ChartArea.AxisY2.Max = dMax
                        End Select
                    End If
                End If
                txtMax(Index).Text = Format(sGraphOut.fGraphMax(Index), sGraph(Index).sFormat)
                txtMax(Index).SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Up/Down move between the valve set values; Enter writes the typed value to its parameter
    ''' (lMVSetValueIndex indexes sParams), keeps it in fMVValue and redraws the threshold.
    ''' </summary>
    Private Sub txtAdjustValue_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim Index As Short = txtAdjustValue.GetIndex(eventSender)
        Dim lParIndex As Integer

        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Up
                Index = If(Index = 0, CShort(txtAdjustValue.Count - 1), CShort(Index - 1))
                txtAdjustValue(Index).Focus()
            Case System.Windows.Forms.Keys.Down
                Index = If(Index = txtAdjustValue.Count - 1, CShort(0), CShort(Index + 1))
                txtAdjustValue(Index).Focus()
            Case System.Windows.Forms.Keys.Enter
                ' Boxes with no mapped parameter (beyond the index array, or mapped to 0 or less)
                ' ignore Enter and keep their text.
                If lMVSetValueIndex Is Nothing OrElse Index > UBound(lMVSetValueIndex) Then Exit Sub
                lParIndex = lMVSetValueIndex(Index)
                If lParIndex <= 0 Then Exit Sub
                If IsNumeric(txtAdjustValue(Index).Text) Then
                    Call SetValue(sParams(lParIndex).lNumber, TextToDouble(txtAdjustValue(Index).Text), Me.Handle.ToInt32)
                    ' The value is read back from sParams and not taken from the typed text, so
                    ' fMVValue and the threshold line hold what the parameter really ended up
                    ' with.
                    fMVValue(Index) = sParams(lParIndex).fValue
                    UpdateBipThreshold()
                End If
                ' Rewriting from the parameter also reverts non-numeric input to the current
                ' value.
                txtAdjustValue(Index).Text = GetParamFormat(lParIndex, sParams(lParIndex).fValue, False)
                txtAdjustValue(Index).SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' The boxes commit on Enter in their KeyDown handlers; the Enter character itself is dropped
    ''' so no beep follows.
    ''' </summary>
    Private Sub frmMVCurrent_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

End Class
