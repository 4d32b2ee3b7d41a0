' Handles the lifecycle of the generator status form and its reaction to communication changes. On
' load it collects numbered designer controls by name into indexed control arrays, attaches
' runtime handlers, initialises the display, restores the saved window position and then takes the
' online or offline path. The shared flag bFormIsLoaded stays False until setup is done, so the
' Resize and option-button handlers ignore events raised during loading. ConnectionStatusChange is
' the entry point for status changes: going online styles the node grid, settles RTC availability,
' builds the communication set and runs the main loop, while version changes either rebuild the
' form or close it. On close the communication set is released and the window position is saved
' under the same key used at load.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Partial Friend Class frmTheseus
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Declares"
#End Region

#Region "Form Events"
    ''' <summary>
    ''' The control arrays are filled before InitSevList, InitTheseus and the direct panGovTime(0)
    ''' and panGovTime(1) accesses further down, so those lines find registered controls.
    ''' </summary>
    Private Sub frmTheseus_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim wCount As Short
            Dim lblLabel As System.Windows.Forms.Label
            Dim gauGauge As C1.Win.C1Gauge.C1Gauge
            Dim chrtChart As C1.Win.C1Chart.C1Chart
            Dim GroupBox As GroupBox
            Dim StatePanel As Panel
            Dim PictureBox As PictureBox
            Dim RadioButton As RadioButton
            Dim lblPanel As Label3D
            Dim dgDataGrid As C1.Win.C1FlexGrid.C1FlexGrid

            ' The default cursor is set again at the end of the Try block.
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            bTheseusFormInit = True

            ' The set number is kept for the form's lifetime, and FormClosed passes it to
            ' ClearSet.
            wTheseusSetNumber = Kommunikation.GetNewSetNumber()

            Me.Tag = kTheseusNumber

            ' Each loop below probes names with suffixes 0, 1, 2 and so on, and stops at the first
            ' name not found. Suffixes must therefore be contiguous from 0: if _lblLegendeComm_0
            ' to _3 exist but _4 does not, a control named _5 is never registered.
            wCount = 0
            Do
                lblLabel = ReflectionInfo.GetControlByName("_lblLegendeComm_" & wCount, Me)
                If IsNothing(lblLabel) = False Then
                    lblLegendeComm.SetIndex(lblLabel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                gauGauge = ReflectionInfo.GetControlByName("gau_" & wCount, Me)
                If IsNothing(gauGauge) = False Then
                    Me.C1GaugeArray.SetIndex(gauGauge, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                chrtChart = ReflectionInfo.GetControlByName("_ChrtGensShare_" & wCount, Me)
                If IsNothing(chrtChart) = False Then
                    GensShareArray.SetIndex(chrtChart, wCount)
                    ' The Paint handler is attached in code for each chart found, so any chart
                    ' added in the designer gets it as long as its suffix continues the sequence.
                    AddHandler CType(chrtChart, System.Windows.Forms.Control).Paint, AddressOf ChrtGensShare_Paint
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                lblLabel = ReflectionInfo.GetControlByName("_lblLegendeShare_" & wCount, Me)
                If IsNothing(lblLabel) = False Then
                    lblLegendeShare.SetIndex(lblLabel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                lblLabel = ReflectionInfo.GetControlByName("_lblName_" & wCount, Me)
                If IsNothing(lblLabel) = False Then
                    lblName.SetIndex(lblLabel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraColorCode_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraColorCode.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraHeading_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraHeading.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraInstrument_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraInstrument.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraLdSw_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraLdSw.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraGensShare_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraGensShare.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                GroupBox = ReflectionInfo.GetControlByName("_fraProt_" & wCount, Me)
                If IsNothing(GroupBox) = False Then
                    fraProt.SetIndex(GroupBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                ' These grids are named without a leading underscore and are appended with Add
                ' rather than SetIndex, so their position in fraPhase follows the discovery order
                ' 0, 1, 2.
                dgDataGrid = ReflectionInfo.GetControlByName("fraPhase_" & wCount, Me)
                If IsNothing(dgDataGrid) = False Then
                    fraPhase.Add(dgDataGrid)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                StatePanel = ReflectionInfo.GetControlByName("_fraStateLdSw_" & wCount, Me)
                If IsNothing(StatePanel) = False Then
                    fraStateLdSw.SetIndex(StatePanel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                StatePanel = ReflectionInfo.GetControlByName("_fraStateLdSwAll_" & wCount, Me)
                If IsNothing(StatePanel) = False Then
                    fraStateLdSwAll.SetIndex(StatePanel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                StatePanel = ReflectionInfo.GetControlByName("_fraStateProt_" & wCount, Me)
                If IsNothing(StatePanel) = False Then
                    fraStateProt.SetIndex(StatePanel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                StatePanel = ReflectionInfo.GetControlByName("_fraStateProtAll_" & wCount, Me)
                If IsNothing(StatePanel) = False Then
                    fraStateProtAll.SetIndex(StatePanel, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                PictureBox = ReflectionInfo.GetControlByName("_imgLdSwValue_" & wCount, Me)
                If IsNothing(PictureBox) = False Then
                    imgLdSwValue.SetIndex(PictureBox, wCount)
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                RadioButton = ReflectionInfo.GetControlByName("_optVoltDisplay_" & wCount, Me)
                If IsNothing(RadioButton) = False Then
                    optVoltDisplay.SetIndex(RadioButton, wCount)
                    ' The handler is attached here for every option button, but it does nothing
                    ' until bFormIsLoaded is set further down.
                    AddHandler RadioButton.CheckedChanged, AddressOf optVoltDisplay_CheckedChanged
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            wCount = 0
            Do
                lblPanel = ReflectionInfo.GetControlByName("_panGovTime_" & wCount, Me)
                If IsNothing(lblPanel) = False Then
                    panGovTime.SetIndex(lblPanel, wCount)
                    ' A click on either time panel opens the clock dialog, but only when an RTC is
                    ' marked as present.
                    AddHandler lblPanel.Click, AddressOf panGovTime_Click
                    wCount = wCount + 1
                Else
                    Exit Do
                End If
            Loop

            fFontSize = 9

            ' This composite of system name, hardware type and software version is compared in the
            ' eVersionChange case to detect that a different system is now connected.
            sMySystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName

            InitSevList()

            InitTheseus()

            ' Without group mode the second communication tab is removed. The ContainsKey test
            ' keeps Remove from being called when the tab is already gone.
            If bTheseusGroup = False And tabTheseuState.TabPages.ContainsKey("CommunicationSet2") Then
                tabTheseuState.TabPages.Remove(tabTheseuState.TabPages.Item("CommunicationSet2"))
            End If


            SetLanguageText()

            ' The minimum size also serves as the default size when no saved position exists.
            Me.MinimumSize = New Size(615, 508)
            ' The flag is set before IniLoadPos and the size assignments, so the Resize events
            ' they may raise already reach ResizeForm.
            bFormIsLoaded = True

            If Files.IniLoadPos(Me, "Theseus") = False Then
                Me.Width = Me.MinimumSize.Width
                Me.Height = Me.MinimumSize.Height
                ' The form is centred horizontally and placed one third down, relative to the main
                ' form. For example, with a main form of 1215 by 1032 and this form at 615 by 508,
                ' Left becomes 300 and Top becomes 524/3, about 174.7, which converts to 175.
                Me.Left = (AS_module.gfrmMain.Width - Me.Width) / 2
                Me.Top = (AS_module.gfrmMain.Height - Me.Height) / 3
            End If

            ' Both time panels are hidden while their content is set and are made visible again
            ' once the online or offline branch has run.
            panGovTime(0).Visible = False
            panGovTime(1).Visible = False

            ' Online, the form runs the same path a later switch to online takes. Offline, the
            ' time display shows only the text sLanguage(1010), with empty second and third parts.
            If bOnline Then
                ConnectionStatusChange(Kommunikation.eCommStatus.eChangeToOnline)
                ShowGovTime()
            Else
                SetGovTime(sLanguage(1010), "", "")
            End If

            panGovTime(0).Visible = True
            panGovTime(1).Visible = True


            ' This global flag stays True while the form is open and is cleared in FormClosed.
            Definitionen.bTheseusActive = True


            bTheseusFormInit = False

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a 1-based list of node numbers from the existence bit masks, in wGenNumbers(1 to
    ''' wGenCount), and in group mode a second list for set 2. Low-mask bit n maps to node n for n
    ''' from 1 to 16, and high-mask bit n maps to node n+16. For example, a low mask of 6 has bits 1
    ''' and 2 set, so nodes 1 and 2 are listed.
    ''' </summary>
    Private Sub GetGenCount()
        Try

            Dim wCount As Short

            wGenCount = 0
            wGenCountSet2 = 0

            ReDim wGenNumbers(31)
            ReDim wGenNumbersSet2(31)

            For wCount = 1 To 16
                ' The Double from 2 ^ wCount is converted for the bitwise And, and any nonzero
                ' result counts as True. For example, 6 And 2 gives 2, so bit 1 is set.
                If CLng(sParams(sTheseusNumber.lGenExistLow).fValue) And 2 ^ wCount Then
                    ' In group mode the form's own node number is left out of the list. Outside
                    ' group mode every set bit is listed.
                    If bTheseusGroup = False Or sParams(sTheseusNumber.lMyNodeNumber).fValue <> wCount Then
                        wGenCount = wGenCount + 1
                        wGenNumbers(wGenCount) = wCount
                    End If
                End If
            Next

            For wCount = 0 To 16
                If CLng(sParams(sTheseusNumber.lGenExistHigh).fValue) And 2 ^ wCount Then
                    If bTheseusGroup = False Or sParams(sTheseusNumber.lMyNodeNumber).fValue <> wCount + 16 Then
                        wGenCount = wGenCount + 1
                        wGenNumbers(wGenCount) = wCount + 16
                    End If
                End If
            Next wCount

            ' These keep the mask values the list was just built from.
            lGenExistLow_LastValue = sParams(sTheseusNumber.lGenExistLow).fValue
            lGenExistHigh_LastValue = sParams(sTheseusNumber.lGenExistHigh).fValue

            If bTheseusGroup = True Then

                For wCount = 1 To 16
                    ' Set 2 uses the same bit-to-node mapping, read from its own pair of masks.
                    If CLng(sParams(sTheseusNumber.lSet2GenExistLow).fValue) And 2 ^ wCount Then
                        If bTheseusGroup = False Or sParams(sTheseusNumber.lMyNodeNumber).fValue <> wCount Then
                            wGenCountSet2 = wGenCountSet2 + 1
                            wGenNumbersSet2(wGenCountSet2) = wCount
                        End If
                    End If
                Next

                For wCount = 0 To 16
                    If CLng(sParams(sTheseusNumber.lSet2GenExistHigh).fValue) And 2 ^ wCount Then
                        If bTheseusGroup = False Or sParams(sTheseusNumber.lMyNodeNumber).fValue <> wCount + 16 Then
                            wGenCountSet2 = wGenCountSet2 + 1
                            wGenNumbersSet2(wGenCountSet2) = wCount + 16
                        End If
                    End If
                Next wCount

                lGenExistLowSet2_LastValue = sParams(sTheseusNumber.lSet2GenExistLow).fValue
                lGenExistHighSet2_LastValue = sParams(sTheseusNumber.lSet2GenExistHigh).fValue

            End If


            If bShowPowerInkW Then

                For wCount = 1 To wGenCount
                    ' The rated-kW parameters are consecutive per node, so a node's parameter
                    ' number is the base number plus node minus 1. For example, with a base of
                    ' 500, node 3 reads parameter 502.
                    Kommunikation.GetValue(sParams(sTheseusNumber.lLoadRatedkW).lNumber + wGenNumbers(wCount) - 1, False)
                Next

                If bTheseusGroup = True Then

                    For wCount = 1 To wGenCountSet2
                        Kommunikation.GetValue(sParams(sTheseusNumber.lSet2LoadRatedkW).lNumber + wGenNumbersSet2(wCount) - 1, False)
                    Next

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The layout is recalculated only after loading has finished and only when the form is not
    ''' minimised.
    ''' </summary>
    Private Sub frmTheseus_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try

            If bFormIsLoaded = True Then
                If (Me.WindowState = FormWindowState.Minimized) = False Then
                    ResizeForm()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub frmTheseus_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' Clears the set obtained at load, then saves the position under the same "Theseus"
            ' key that IniLoadPos reads.
            Kommunikation.ClearSet(wTheseusSetNumber, True)

            Call Files.IniSavePos(Me, "Theseus")

            Definitionen.bTheseusActive = False
            bFormIsLoaded = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' This handler is shared by all voltage display option buttons. A switch raises CheckedChanged
    ''' on both the button being cleared and the button being set, and the Checked test means the
    ''' rebuild runs only once. eventSender is late-bound, which Option Strict Off permits.
    ''' </summary>
    Private Sub optVoltDisplay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            If bFormIsLoaded = True Then

                If eventSender.Checked Then
                    Dim Index As Short = optVoltDisplay.GetIndex(eventSender).Value

                    InitVoltmeters()
                    PaintTheseus()

                    If bOnline Then
                        ' When online, the set is rebuilt after the voltmeters are reinitialised.
                        MakeTheseusSet()
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub panGovTime_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            If sTheseusNumber.bRTCOnBoard Then
                MainModule.ShowModalWindow(frmSetClock)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Subs"
    ''' <summary>
    ''' iPointIndex is 1-based and is converted to the chart's 0-based point index; for example, 3
    ''' styles point 2 of series 0. A point whose Y value is 0 is drawn transparent. Each call adds
    ''' one more PointStyle to the list.
    ''' </summary>
    Private Sub PaintBar(ByVal oBank As C1.Win.C1Chart.C1Chart, ByVal iPointIndex As Short, ByVal sColor As Color)
        Try

            Dim oPointStyle As New PointStyle

            With oPointStyle
                .SymbolStyle.Shape = SymbolShapeEnum.None
                .Selection = PointStyleSelectionEnum.SeriesPointIndex
                .FillStyle.FillType = FillTypeEnum.Solid

                If oBank.ChartGroups(0).ChartData.SeriesList(0).Y(iPointIndex - 1) = 0 Then
                    .FillStyle.Color1 = Color.Transparent
                    .FillStyle.OutlineColor = Color.Transparent
                Else
                    .FillStyle.Color1 = sColor
                    .FillStyle.OutlineColor = sColor
                End If

                .SeriesIndex = 0
                .PointIndex = iPointIndex - 1
                .SymbolStyle.OutlineWidth = 1
            End With

            oBank.ChartGroups(0).ChartData.PointStylesList.Add(oPointStyle)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Try

            Dim CellStyle As C1.Win.C1FlexGrid.CellStyle
            Dim i As Short
            Dim sSystemNameBit36 As String = ""

            Select Case eStatus

                Case Kommunikation.eCommStatus.eChangeToOnline

                    ' Nodes 1 to 31 map to a grid with 8 columns, at row (i-1)\8 and column (i-1)
                    ' Mod 8; for example, node 10 lands at row 1, column 1. The named style "new"
                    ' & i is created once and reused on later calls.
                    For i = 1 To 31
                        If flxGrdGenStatus.Styles.Item("new" & i.ToString) Is Nothing Then
                            flxGrdGenStatus.Styles.Add("new" & i.ToString)
                        End If
                        CellStyle = flxGrdGenStatus.Styles.Item("new" & i.ToString)

                        ' On hardware type 4002 the form's own node is shown with black text, and
                        ' every other cell with white text.
                        If i = sParams(sTheseusNumber.lMyNodeNumber).fValue And sVersion.lHardwareTyp = 4002 Then
                            CellStyle.ForeColor = Color.Black
                        Else
                            CellStyle.ForeColor = Color.White
                        End If

                        flxGrdGenStatus.SetCellStyle((i - 1) \ 8, (i - 1) Mod 8, CellStyle)

                    Next

                    ' On hardware type 4002 the RTC counts as present only if InitRTC succeeds,
                    ' while other hardware types always count as having one. This code never sets
                    ' the flag back to False.
                    If sVersion.lHardwareTyp = 4002 Then
                        'RTC
                        If MainModule.InitRTC() Then
                            sTheseusNumber.bRTCOnBoard = True
                        End If

                    Else
                        sTheseusNumber.bRTCOnBoard = True
                    End If

                    MakeTheseusSet()
                    MainLoop()

                Case Kommunikation.eCommStatus.eChangeToOffline
                    MainLoop()
                    SetGovTime(sLanguage(1010), "", "")

                Case Kommunikation.eCommStatus.eVersionChange

                    If sProperties.bBootloader Then
                        Close()
                        Exit Sub
                    End If

                    ' The flag stays True if the system name is unchanged, so a later
                    ' eVersionChangeParamsLoaded only refreshes values. After a full rebuild here
                    ' it is reset, and that later event then repeats the reinitialisation.
                    bVersionChange = True

                    sSystemNameBit36 = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName

                    If sMySystemName <> sSystemNameBit36 Then

                        ' The form is closed when the new system is not a generator type or when
                        ' its parameters fail CheckTheseusParams.
                        If sProperties.bGeneratorType = False Then
                            Me.Close()
                        Else

                            If Params.CheckTheseusParams() Then

                                sMySystemName = sSystemNameBit36

                                ' The cached masks and states are zeroed before InitTheseus
                                ' rebuilds the display.
                                lGenExistHigh = 0
                                lGenStateHigh = 0
                                lGenExistLow = 0
                                lGenStateLow = 0

                                InitSevList()
                                InitTheseus()

                                If bTheseusGroup = True Then
                                    If tabTheseuState.TabPages.ContainsKey("CommunicationSet2") = False Then
                                        ' Insert with a string sets only the page text, so the
                                        ' name is set explicitly for the key-based ContainsKey,
                                        ' Remove and selection calls to find the page.
                                        tabTheseuState.TabPages.Insert(4, "CommunicationSet2")
                                        tabTheseuState.TabPages.Item(4).Name = "CommunicationSet2"
                                    End If

                                    tabTheseuState.SelectedTab = tabTheseuState.TabPages("Load_Sharing")

                                ElseIf bTheseusGroup = False Then
                                    ' More than 5 pages means the second communication tab is
                                    ' present. If that tab, at index 4, is selected, selection
                                    ' moves to Load_Sharing before the tab is removed.
                                    If tabTheseuState.TabPages.Count > 5 Then
                                        If tabTheseuState.SelectedIndex = 4 Then
                                            tabTheseuState.SelectedTab = tabTheseuState.TabPages("Load_Sharing")
                                        End If
                                        tabTheseuState.TabPages.Remove(tabTheseuState.TabPages.Item("CommunicationSet2"))
                                    End If
                                End If

                                SetLanguageText()

                                ' While online only bMakeSet is raised here, rather than
                                ' MakeTheseusSet being called directly as on the switch to online.
                                If Kommunikation.bOnline Then bMakeSet = True
                                ResizeForm()
                                PaintTheseus()

                                bVersionChange = False
                            Else
                                Me.Close()
                            End If

                        End If
                    End If

                Case Kommunikation.eCommStatus.eVersionChangeParamsLoaded
                    If bVersionChange Then
                        bVersionChange = False
                        GetActualTheseusParamValues()

                    Else
                        lGenExistHigh = 0
                        lGenStateHigh = 0
                        lGenExistLow = 0
                        lGenStateLow = 0
                        InitSevList()
                        InitTheseus()
                        SetLanguageText()
                        If bOnline Then bMakeSet = True
                        ResizeForm()
                    End If
                    PaintTheseus()

                Case Kommunikation.eCommStatus.eParamsChanged
                    GetActualTheseusParamValues()
                    PaintTheseus()
            End Select


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the state grid. The first loop covers 18 entries: entries 0 to 8 use rows 4 to 12,
    ''' columns 1 to 3, and entries 9 to 17 use the same rows in columns 5 to 7. For example, entry
    ''' 10 clears row 5, columns 6 and 7, and sets the image in column 5.
    ''' </summary>
    Private Sub ClearStateOverview()
        Try
            Try

                Dim wCount As Short

                For wCount = 0 To 17
                    If wCount < 9 Then
                        FlxGrdState(wCount + 4, 2) = ""
                        FlxGrdState(wCount + 4, 3) = ""
                        FlxGrdState.SetCellImage(wCount + 4, 1, Definitionen.myLEDs("brown"))
                    Else
                        FlxGrdState(wCount - 9 + 4, 6) = ""
                        FlxGrdState(wCount - 9 + 4, 7) = ""
                        FlxGrdState.SetCellImage(wCount - 9 + 4, 5, Definitionen.myLEDs("brown"))
                    End If
                Next

                ' Rows 15 and 16 get the same reset in both column blocks, with a DarkYellow LED
                ' instead of brown. Entry 3 clears row 16 in the right block.
                For wCount = 0 To 3
                    If wCount < 2 Then
                        FlxGrdState(wCount + 15, 2) = ""
                        FlxGrdState(wCount + 15, 3) = ""
                        FlxGrdState.SetCellImage(wCount + 15, 1, Definitionen.myLEDs("DarkYellow"))
                    Else
                        FlxGrdState(wCount - 2 + 15, 6) = ""
                        FlxGrdState(wCount - 2 + 15, 7) = ""
                        FlxGrdState.SetCellImage(wCount - 2 + 15, 5, Definitionen.myLEDs("DarkYellow"))
                    End If
                Next

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

End Class
