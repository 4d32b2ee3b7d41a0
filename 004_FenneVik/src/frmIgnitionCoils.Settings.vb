' Builds and maintains the settings side of the ignition coil form: per-cylinder controls, the
' parameter numbers behind them, the hardware-dependent frames, the two bank bar charts and the
' localized captions. ConnectionStatusChange is the entry point that reacts to communication
' events by closing the form, rebuilding its layout or toggling access. The rebuild order matters:
' CylinderDependentSettings must run first, because it sets lCylCount and the per-cylinder arrays,
' and it enables the cylinder buttons that SetLanguageText later labels. CurrentCylinder is shared
' state, and changing it notifies listeners through OnCurrentCylChanged.
Imports System.Collections.Generic
Imports C1.Win.C1Chart
Imports FenneVik.Definitionen
Imports FenneVik.modUDP

Partial Friend Class frmIgnitionCoils
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Twenty-four bank checkboxes numbered 0 to 23; WithEvents lets Handles clauses elsewhere in
    ''' the class bind to their events.
    ''' </summary>
    Public WithEvents _chkBank_11 As FenneVikCheckBox
    Public WithEvents _chkBank_10 As FenneVikCheckBox
    Public WithEvents _chkBank_9 As FenneVikCheckBox
    Public WithEvents _chkBank_8 As FenneVikCheckBox
    Public WithEvents _chkBank_7 As FenneVikCheckBox
    Public WithEvents _chkBank_6 As FenneVikCheckBox
    Public WithEvents _chkBank_5 As FenneVikCheckBox
    Public WithEvents _chkBank_4 As FenneVikCheckBox
    Public WithEvents _chkBank_3 As FenneVikCheckBox
    Public WithEvents _chkBank_2 As FenneVikCheckBox
    Public WithEvents _chkBank_1 As FenneVikCheckBox
    Public WithEvents _chkBank_0 As FenneVikCheckBox
    Public WithEvents _chkBank_23 As FenneVikCheckBox
    Public WithEvents _chkBank_22 As FenneVikCheckBox
    Public WithEvents _chkBank_21 As FenneVikCheckBox
    Public WithEvents _chkBank_20 As FenneVikCheckBox
    Public WithEvents _chkBank_19 As FenneVikCheckBox
    Public WithEvents _chkBank_18 As FenneVikCheckBox
    Public WithEvents _chkBank_17 As FenneVikCheckBox
    Public WithEvents _chkBank_16 As FenneVikCheckBox
    Public WithEvents _chkBank_15 As FenneVikCheckBox
    Public WithEvents _chkBank_14 As FenneVikCheckBox
    Public WithEvents _chkBank_13 As FenneVikCheckBox
    Public WithEvents _chkBank_12 As FenneVikCheckBox

    ''' <summary>
    ''' Gets or sets the current activated cylinder.
    ''' </summary>
    ''' <value>The current cylinder.</value>
    ''' <remarks></remarks>
    Public Property CurrentCylinder() As Integer
        Get
            CurrentCylinder = _currentCyl
        End Get
        Set(ByVal Value As Integer)
            ' The event is raised only on a real change, so assigning the cylinder that is already
            ' selected (for example 0 again when going online) does not re-run the listeners.
            If _currentCyl <> Value Then
                _currentCyl = Value
                RaiseEvent OnCurrentCylChanged()
            End If
        End Set
    End Property

    ''' <summary>
    '''Contains the interface controls and the number of the associated parameter. 
    ''' </summary>
    ''' <remarks></remarks>
    Private ReadOnly Property ControlAndParameter() As Dictionary(Of Control, Integer)
        Get
            ' Returns the backing dictionary as it is, which may be Nothing; GetParameterNumber
            ' guards against that.
            Return _ControlAndParameter
        End Get
    End Property

    ''' <summary>
    ''' Contains the parameter number of the associated control.
    ''' </summary>
    ''' <param name="Cntrl">Interface control.</param>
    ''' <returns>Parameter number.</returns>
    ''' <remarks></remarks>
    Private Function GetParameterNumber(ByVal Cntrl As Control) As Integer
        ' Returns -1 both when the dictionary is Nothing and when the control was never
        ' registered, so callers must treat -1 as "no parameter". TryGetValue avoids a
        ' KeyNotFoundException for unknown controls.
        Dim wParaNumber As Integer
        If Not (Me.ControlAndParameter Is Nothing) Then
            If Me.ControlAndParameter.TryGetValue(Cntrl, wParaNumber) Then
                GetParameterNumber = wParaNumber
            Else
                GetParameterNumber = -1
            End If
        Else
            GetParameterNumber = -1
        End If
    End Function

    ''' <summary>
    ''' Handles connection status change.
    ''' </summary>
    ''' <param name="eStatus"></param>
    ''' <remarks></remarks>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus,
                                      Optional ByVal lParamChangeNumber As Integer = 0,
                                      Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus

            Case eCommStatus.eChangeToOffline
                ' PerformClick only fires the Click handler while the button is enabled, so
                ' running updates are stopped through the normal Start/Stop path before the button
                ' is disabled; reversing these two lines would leave the update running.
                If bPictureUpdate Then cmdStartStop.PerformClick()
                cmdStartStop.Enabled = False

            Case eCommStatus.eChangeToOnline
                ' Without the parameters this form needs, the user is warned and the form closes
                ' instead of being rebuilt.
                If Not IsRequiredParametersExist() Then
                    NORROLIXMsgBox(sLanguage(532), MsgBoxStyle.Exclamation, "FenneVik", -1)
                    Me.Close()
                Else
                    ClearCharts()
                    ' CylinderDependentSettings sets lCylCount and sizes the per-cylinder arrays,
                    ' and it must come before anything that indexes them or reads the enabled
                    ' cylinder buttons.
                    CylinderDependentSettings()
                    SetStartSettings()
                    ShowActivateMask()

                    CurrentCylinder = 0

                    ' A new set number is taken for each online transition, and whether
                    ' MakeParameterSet succeeded is kept in bSetReady.
                    wIgnitionCoilsSetNumber = GetNewSetNumber()
                    bSetReady = MakeParameterSet()

                    ' The mask state is reapplied before Start/Stop is enabled again, so the
                    ' controls are consistent before the user can start updates.
                    CheckBoxActiveChange(chkActivateMask.CheckState)
                    cmdStartStop.Enabled = True
                End If

            Case eCommStatus.eChangeParDef
                Me.Close()

            Case eCommStatus.eVersionChange
                ' In bootloader mode the form closes; on other version changes it stays open
                ' unchanged.
                If sProperties.bBootloader Then
                    Me.Close()
                Else
                End If

            Case eCommStatus.eVersionChangeParamsLoaded
                Me.Close()

            Case eCommStatus.eParamsChanged
                ' The layout is rebuilt only when the access level differs from the level it was
                ' built for; below level 4 the form closes. Storing the new level in lStartLevel
                ' makes a later eParamsChanged at the same level skip the rebuild.
                If wAktLevel <> lStartLevel Then
                    If wAktLevel < 4 Then Me.Close()
                    ' otherwise the control is opened twice
                    lStartLevel = wAktLevel
                    If Not IsRequiredParametersExist() Then
                        NORROLIXMsgBox(sLanguage(532), MsgBoxStyle.Exclamation, "FenneVik", -1)
                        Me.Close()
                        Exit Sub
                    End If

                    ClearCharts()
                    CylinderDependentSettings()
                    SetStartSettings()
                End If
                ' These run on every parameter change, whether or not the level changed, so the
                ' displayed values for the selected cylinder stay current.
                ShowAdjustmentValues(CurrentCylinder)
                CheckBoxActiveChange(chkActivateMask.CheckState)
                ShowActivateMask()

            Case eCommStatus.eParamAccessChange
                ' All editing frames and the Start/Stop button follow bFullAccess together, so
                ' without full access the form is read-only.
                fracmdA.Enabled = bFullAccess
                fracmdB.Enabled = bFullAccess
                chkActivateMask.Enabled = bFullAccess
                fraEnergyCorrection.Enabled = bFullAccess
                fraIgnitionCorr.Enabled = bFullAccess
                fraBorders.Enabled = bFullAccess
                fraFlexsparkCorrection.Enabled = bFullAccess
                cmdStartStop.Enabled = bFullAccess
        End Select
    End Sub

    Private Sub CylinderDependentSettings()
        Dim ci As CylinderInfo = Nothing
        ' The cylinder count comes from a parameter value, and each per-cylinder array is sized 0
        ' to count-1; for 6 cylinders, indices 0 to 5. With a count of 0 the arrays are empty and
        ' the loop below does not run.
        lCylCount = Params.GetParamInfo(sParams, kParameterCylsCount).fValue
        ReDim lAngleCylParameter(0 To lCylCount - 1), lErrorsCylParameter(0 To lCylCount - 1), lDurationCylParameter(0 To lCylCount - 1)
        ReDim oCylInfo(0 To lCylCount - 1)
        ' Every cylinder control is hidden first and only the first lCylCount are shown again, so
        ' controls left over from a previous, larger count stay hidden.
        For Each chk In ChkBoxCyls
            chk.Enabled = False
            chk.Visible = False
        Next
        For Each cmd In CmdCyls
            cmd.Enabled = False
            cmd.Visible = False
        Next
        For CurCyl = 0 To lCylCount - 1
            ' A CylinderInfo object exists only on the Phlox platform; on other platforms each
            ' slot holds Nothing, and readers of oCylInfo must allow for that.
            If sProperties.eHwPlatform = ePlatformTypes.ePhlox Then
                ci = New CylinderInfo
            Else
                ci = Nothing
            End If
            ChkBoxCyls(CurCyl).Enabled = True
            ' The cylinder checkboxes are visible only from access level 6, while the buttons are
            ' visible for every existing cylinder.
            ChkBoxCyls(CurCyl).Visible = wAktLevel >= 6
            CmdCyls(CurCyl).Enabled = True
            CmdCyls(CurCyl).Visible = True
            oCylInfo(CurCyl) = ci
            ' Parameter numbers are consecutive from each cylinder-1 base: cylinder index 2 uses
            ' kParameterCyl1Begin + 2, kParameterCyl1Error + 2 and kParameterCyl1Duration + 2.
            lAngleCylParameter(CurCyl) = kParameterCyl1Begin + CurCyl
            lErrorsCylParameter(CurCyl) = kParameterCyl1Error + CurCyl
            lDurationCylParameter(CurCyl) = kParameterCyl1Duration + CurCyl
        Next
        chkActivateMask.Visible = wAktLevel >= 6
        ' The second table row (the second bank) gets height 50 only when there are more cylinders
        ' than kMaxCountCylInPortA; otherwise it collapses to 0.
        If lCylCount > kMaxCountCylInPortA Then
            TableLayoutPanel1.RowStyles(1).Height = 50
        Else
            TableLayoutPanel1.RowStyles(1).Height = 0
        End If
    End Sub

    Public Sub SetStartSettings()

        ' Hardware type 7450 selects PHLOXII with the energy correction frame, while 7453 and 7454
        ' select PHLOXIII with the Flexspark frame. Any other type is Unknown and leaves both
        ' frames' visibility as it was.
        If sVersion.lHardwareTyp = 7450 Then
            TypeHardware = eHardware.PHLOXII
            fraEnergyCorrection.Visible = True
            fraFlexsparkCorrection.Visible = False

        ElseIf {7453, 7454}.Contains(sVersion.lHardwareTyp) Then
            TypeHardware = eHardware.PHLOXIII
            fraEnergyCorrection.Visible = False
            fraFlexsparkCorrection.Visible = True
        Else

            TypeHardware = eHardware.Unknown
        End If

        txtRangeMin.Tag = "0.0"
        txtRangeMax.Tag = txtRangeMin.Tag
        ''''''''''''''''''''''''''''''
        '' Setup all text boxes
        ''''''''''''''''''''''''''''''
        txtAngleCorrection(0).TextAlign = HorizontalAlignment.Right

        ' Each box copies the first box's alignment, so changing the first assignment changes them
        ' all.
        txtAngleCorrection(1).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(2).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(3).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(4).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(5).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(6).TextAlign = txtAngleCorrection(0).TextAlign
        txtAngleCorrection(7).TextAlign = txtAngleCorrection(0).TextAlign
        txtIgnitionEnergyCorr.TextAlign = txtAngleCorrection(0).TextAlign
        txtFlexsparkPeakCorr.TextAlign = txtAngleCorrection(0).TextAlign
        txtFlexsparkHoldCorr.TextAlign = txtAngleCorrection(0).TextAlign
        txtFlexsparkLengthCorr.TextAlign = txtAngleCorrection(0).TextAlign

        ''''''''''''''''''''''''''''''
        '' Set ChartGroup properties
        ''''''''''''''''''''''''''''''
        ' ChartArea
        ' -> ChartType
        ChrtBankA.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar

        ChrtBankB.ChartGroups(0).ChartType = ChrtBankA.ChartGroups(0).ChartType
        ' Set BankA chart limits
        ChrtBankA.ChartArea.AxisX.Min = 0
        ChrtBankA.ChartArea.AxisX.Max = 13
        ' The Y and Y2 ranges of bank A come from fDiagramRange(2) and fDiagramRange(3).
        ChrtBankA.ChartArea.AxisY.Min = fDiagramRange(2)
        ChrtBankA.ChartArea.AxisY.Max = fDiagramRange(3)
        ChrtBankA.ChartArea.AxisY2.Min = fDiagramRange(2)
        ChrtBankA.ChartArea.AxisY2.Max = fDiagramRange(3)
        ' BarMode
        ChrtBankA.ChartGroups(0).Bar.ClusterWidth = 50

        ' Set BankB chart limits
        ChrtBankB.ChartGroups(0).ChartType = ChrtBankA.ChartGroups(0).ChartType
        ' Bank B copies bank A's limits so both charts share one scale; its Y2 takes A's Y range,
        ' which matches A's Y2.
        ChrtBankB.ChartArea.AxisY.Min = ChrtBankA.ChartArea.AxisY.Min
        ChrtBankB.ChartArea.AxisY.Max = ChrtBankA.ChartArea.AxisY.Max
        ChrtBankB.ChartArea.AxisX.Min = ChrtBankA.ChartArea.AxisX.Min
        ChrtBankB.ChartArea.AxisX.Max = ChrtBankA.ChartArea.AxisX.Max
        ChrtBankB.ChartArea.AxisY2.Min = ChrtBankA.ChartArea.AxisY.Min
        ChrtBankB.ChartArea.AxisY2.Max = ChrtBankA.ChartArea.AxisY.Max
        ' BarMode
        ChrtBankB.ChartGroups(0).Bar.ClusterWidth = ChrtBankA.ChartGroups(0).Bar.ClusterWidth

        'ChartData
        ' -> FillStyle
        ChrtBankA.ChartGroups(0).ChartData(0).FillStyle.Color1 = ChrtBankA.ChartArea.PlotArea.BackColor
        ' Fill and outline of the first series are set to the plot background colour, so its bars
        ' are drawn in that colour.
        ChrtBankA.ChartGroups(0).ChartData(0).FillStyle.Color2 = ChrtBankA.ChartArea.PlotArea.BackColor
        ChrtBankB.ChartGroups(0).ChartData(0).FillStyle.Color1 = ChrtBankB.ChartArea.PlotArea.BackColor
        ChrtBankB.ChartGroups(0).ChartData(0).FillStyle.Color2 = ChrtBankB.ChartArea.PlotArea.BackColor

        ChrtBankA.ChartGroups(0).ChartData(0).FillStyle.OutlineColor = ChrtBankA.ChartArea.PlotArea.BackColor
        ChrtBankB.ChartGroups(0).ChartData(0).FillStyle.OutlineColor = ChrtBankB.ChartArea.PlotArea.BackColor

    End Sub

    Public Sub SetLanguageText()
        Try
            Dim NewFont As System.Drawing.Font
            Dim newFontStyle As System.Drawing.FontStyle
            ' The form font is applied first, and the value panels then get a font built from it,
            ' with the style from GetFontStyle keeping italic, underline and strikeout and the
            ' charset from sDesktopFont.
            Call SetFormFont(Me, "")
            newFontStyle = GetFontStyle(True, Me.Font.Italic, Me.Font.Underline, Me.Font.Strikeout)
            NewFont = New Font(Me.Font.Name, Me.Font.Size, newFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            panActiveIgnitionTimingValue.Font = NewFont
            panSpeedValue.Font = NewFont
            panRelativePowerValue.Font = NewFont

            ' Form title
            Me.Text = sLanguage(2020)

            'configure buttons of cylinders
            For lCurCyl = 0 To lCylCount - 1
                ' Only enabled buttons are labelled, and CylinderDependentSettings enables exactly
                ' the first lCylCount; index 0 gets sLanguage(626) followed by " 1".
                If CmdCyls(lCurCyl).Enabled Then
                    CmdCyls(lCurCyl).Text = sLanguage(626) & " " & (lCurCyl + 1).ToString
                End If
            Next

            chkIngnitionCorrection.Text = sLanguage(2021)
            chkEnergyCorrActivate.Text = sLanguage(2021)
            chkFlexsparkCorrActivate.Text = sLanguage(2021)

            ' Activate mask control
            chkActivateMask.Text = sLanguage(873)

            ' desktop Language Text
            panSpeed.Caption = sLanguage(1463) '"Drehzahl(1/min):"
            panRelativePower.Caption = sLanguage(1465) '"Leistung(%):"
            panActiveIgnitionTiming.Caption = sLanguage(2022) '"Zündzeitpunkt akt.(°):"
            ' command button text
            cmdStartStop.Text = CStr(IIf(bPictureUpdate, sLanguage(14), sLanguage(13))) '"Anhalten":"Start"
            cmdClose.Text = sLanguage(168) '"Schließen"

            ' Adjustment frame
            fraCorrection.Text = sLanguage(2026) & " " & sLanguage(626) & " " & (CurrentCylinder + 1).ToString
            ' borders frame
            fraBorders.Text = sLanguage(1956)
            ' min and max labels
            lblMin.Text = sLanguage(369) '"Min."
            lblMax.Text = sLanguage(370) '"Max."

            ' Ignition compensation adjustment
            fraIgnitionCorr.Text = sLanguage(2023) ' "Zündungskorrektur"
            fraEnergyCorrection.Text = sLanguage(2024)
            fraFlexsparkCorrection.Text = sLanguage(2025)

        Catch ex As Exception
            ' Any exception is shown with its full text, and the assignments after the failing one
            ' are skipped.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
