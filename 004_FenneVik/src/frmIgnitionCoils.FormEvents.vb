' Drives a form that shows per-cylinder ignition data on two bank charts and lets the user edit
' correction parameters and cylinder activation bits. Load finds numbered text boxes, check boxes
' and buttons by name, wires their handlers, maps each editable control to a parameter number in
' ControlAndParameter, then fills the panels, builds a parameter set and marks the form active.
' While bPictureUpdate is on, the timer runs that set, copies angle, error and duration values
' into oCylInfo and paints them. Key and leave handlers write edited values back through SetValue.
' Load subscribes CurrentCylinder_Changed to OnCurrentCylChanged, which reloads the correction
' panels for CurrentCylinder after a bank button is clicked.
#Region "Options, Imports"

Option Explicit On
#End Region

Partial Friend Class frmIgnitionCoils
    Inherits System.Windows.Forms.Form

#Region "Main section"
#Region "Load Form"
    ''' <summary>
    ''' Controls are collected in a fixed order: txtAngleCorrection receives the X boxes, then the Y
    ''' boxes, then the value boxes. The ControlAndParameter lines below assume this gives indices
    ''' 0-1 for X, 2-3 for Y and 4-7 for the four corner values, so the numbering of the form's
    ''' controls must keep that shape.
    ''' </summary>
    Private Sub frmIgnitionCoils_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim RangeIndex As Integer = 0
        Dim textbox As System.Windows.Forms.TextBox = Nothing

        ' Each loop probes the suffixes 0, 1, 2 and so on, and stops at the first name not found,
        ' so a gap in the numbering ends the collection early and later controls are never wired.
        Do
            textbox = ReflectionInfo.GetControlByName("_txtRangeAngleCorrX_" & RangeIndex, Me)
            If Not IsNothing(textbox) Then
                txtAngleCorrection.Add(textbox)
                textbox.ContextMenu = New ContextMenu() 'блокируем стандартное меню
                ' Each box gets the same four handlers: Enter selects all text, KeyPress filters
                ' characters, KeyDown steps or writes the value, and Leave commits numeric text
                ' and remembers the box for cmd_Click.
                AddHandler textbox.Enter, AddressOf txt_Enter
                AddHandler textbox.KeyPress, AddressOf txtCorr_KeyPress
                AddHandler textbox.KeyDown, AddressOf txtCorr_KeyDown
                AddHandler textbox.Leave, AddressOf txtCorr_Leave
                RangeIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' The counter is reset, but the Y boxes go into the same list after the X boxes, so their
        ' list positions continue from there.
        RangeIndex = 0
        Dim oTxtRangeAngle As System.Windows.Forms.TextBox = Nothing
        Do
            oTxtRangeAngle = ReflectionInfo.GetControlByName("_txtRangeAngleCorrY_" & RangeIndex, Me)
            If Not IsNothing(oTxtRangeAngle) Then
                txtAngleCorrection.Add(oTxtRangeAngle)
                oTxtRangeAngle.ContextMenu = New ContextMenu() 'блокируем стандартное меню
                AddHandler oTxtRangeAngle.Enter, AddressOf txt_Enter
                AddHandler oTxtRangeAngle.KeyPress, AddressOf txtCorr_KeyPress
                AddHandler oTxtRangeAngle.KeyDown, AddressOf txtCorr_KeyDown
                AddHandler oTxtRangeAngle.Leave, AddressOf txtCorr_Leave
                RangeIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' The value boxes are appended last, after the X and Y boxes.
        RangeIndex = 0
        Dim oTxtCorrValue As System.Windows.Forms.TextBox = Nothing
        Do
            oTxtCorrValue = ReflectionInfo.GetControlByName("_txtCorrValue_" & RangeIndex, Me)
            If Not IsNothing(oTxtCorrValue) Then
                txtAngleCorrection.Add(oTxtCorrValue)
                oTxtCorrValue.ContextMenu = New ContextMenu() 'блокируем стандартное меню
                AddHandler oTxtCorrValue.Enter, AddressOf txt_Enter
                AddHandler oTxtCorrValue.KeyPress, AddressOf txtCorr_KeyPress
                AddHandler oTxtCorrValue.KeyDown, AddressOf txtCorr_KeyDown
                AddHandler oTxtCorrValue.Leave, AddressOf txtCorr_Leave
                RangeIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' Cylinder activation boxes go into ChkBoxCyls. A box's position in that list is the
        ' cylinder index that CheckBox_CheckedChanged, ShowCylActivation and the chart Paint
        ' handlers use.
        Dim iIndex As Integer = 0
        Dim oCHECKBox As FenneVikCheckBox = Nothing
        Do
            ' CType of Nothing yields Nothing for a reference type, so a missing name reaches the
            ' Else branch and ends the loop.
            oCHECKBox = CType(ReflectionInfo.GetControlByName("_chkBank_" & iIndex, Me), FenneVikCheckBox)
            If Not IsNothing(oCHECKBox) Then
                oCHECKBox.ContextMenu = New ContextMenu()
                AddHandler oCHECKBox.CheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler oCHECKBox.Leave, AddressOf cmd_Leave
                ChkBoxCyls.Add(oCHECKBox)
                iIndex += 1
            Else
                Exit Do
            End If
        Loop

        ' Buttons go into CmdCyls in the same index order as the check boxes, and cmd_Click and
        ' CurrentCylinder_Changed treat that position as the cylinder index.
        iIndex = 0
        Dim oButton As System.Windows.Forms.Button = Nothing
        Do
            oButton = CType(ReflectionInfo.GetControlByName("_cmdBank_" & iIndex, Me), System.Windows.Forms.Button)
            If Not IsNothing(oButton) Then
                CmdCyls.Add(oButton)
                oButton.ContextMenu = New ContextMenu()
                AddHandler oButton.Click, AddressOf cmd_Click
                AddHandler oButton.Leave, AddressOf cmd_Leave
                iIndex += 1
            Else
                Exit Do
            End If
        Loop

        'Задаем доступность панели в зависимости от установок
        fraIgnitionCorr.Visible = isCorrIgnitionAngleParametersExist()

        ' A panel is shown only when every parameter its check function asks for exists. One
        ' missing number for any cylinder hides the whole panel.
        fraEnergyCorrection.Visible = IsCorrIgnitionEnergyParametersExist()
        fraFlexsparkCorrection.Visible = isCorrFlexparkParametersExist()

        'связываем контролы с параметрами
        ControlAndParameter.Add(txtAngleCorrection(0), kParameterAngleCorrX0)
        ' These entries give each control its base parameter number. Boxes 4-7 hold cylinder 0's
        ' numbers, and SetValueInTextBox adds CylIndex * 4 for other cylinders. For cylinder 2,
        ' box 4 therefore shows kParameter1AngleCorrX0Y0 + 8, which matches the numbering checked
        ' in isCorrIgnitionAngleParametersExist.
        ControlAndParameter.Add(txtAngleCorrection(1), kParameterAngleCorrX1)
        ControlAndParameter.Add(txtAngleCorrection(2), kParameterAngleCorrY0)
        ControlAndParameter.Add(txtAngleCorrection(3), kParameterAngleCorrY1)
        ControlAndParameter.Add(txtAngleCorrection(4), kParameter1AngleCorrX0Y0)
        ControlAndParameter.Add(txtAngleCorrection(5), 17511)
        ControlAndParameter.Add(txtAngleCorrection(6), 17512)
        ControlAndParameter.Add(txtAngleCorrection(7), kParameter1AngleCorrX1Y1)
        ControlAndParameter.Add(txtIgnitionEnergyCorr, kParameter1EnergyCorr)
        ControlAndParameter.Add(txtFlexsparkPeakCorr, kParameter1PeakCorr)
        ControlAndParameter.Add(txtFlexsparkHoldCorr, kParameter1HoldCorr)
        ControlAndParameter.Add(txtFlexsparkLengthCorr, kParameter1LengthCorr)
        ControlAndParameter.Add(chkActivateMask, kParameterMaskAtivate)
        ControlAndParameter.Add(chkIngnitionCorrection, kParameterAngleCorrActivate)
        ControlAndParameter.Add(chkEnergyCorrActivate, kParameterEnergyCorrActivate)
        ControlAndParameter.Add(chkFlexsparkCorrActivate, kParameterFlexparkCorrActivate)
        ' The three status panels map to lAdvancedParameters, the same three numbers
        ' MakeParameterSet puts first into the set.
        ControlAndParameter.Add(panActiveIgnitionTimingValue, lAdvancedParameters(0))
        ControlAndParameter.Add(panSpeedValue, lAdvancedParameters(1))
        ControlAndParameter.Add(panRelativePowerValue, lAdvancedParameters(2))


        ' The handler is attached before CurrentCylinder is assigned below, so any change
        ' notification from that assignment already reaches CurrentCylinder_Changed.
        AddHandler OnCurrentCylChanged, AddressOf CurrentCylinder_Changed

        lStartLevel = wAktLevel

        CylinderDependentSettings()

        SetStartSettings() 'Start Settings Call
        ShowAdvancedValues()

        ShowChartRange()
        ShowActivateMask()

        ' Cylinder 0 is the initial selection.
        CurrentCylinder = 0

        ' Point styles must exist before SetColorBar is used, because SetColorBar indexes
        ' PointStylesList directly.
        CreateNewStylePoint()

        ' A fresh set number is taken here, before MakeParameterSet clears and fills that set.
        wIgnitionCoilsSetNumber = GetNewSetNumber()

        'формируем набор
        bSetReady = MakeParameterSet()

        ' A False result from MakeParameterSet leaves bSetReady False, and the timer tick then
        ' retries building the set.
        CheckBoxActiveChange(chkActivateMask.CheckState <> CheckState.Unchecked) 'для всех чекбоксов цилиндров меняем цвет заливки

        SetLanguageText()

        ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)

        ' The flag is set only at the end of Load and cleared again in the FormClosed handler.
        bIgninitionCoilsActive = True

    End Sub
#End Region

#Region "CheckBox Click"
    Private Sub CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oCheckBox As FenneVikCheckBox = CType(sender, FenneVikCheckBox)
        Dim iIndex As Integer = ChkBoxCyls.IndexOf(oCheckBox)
        ' This also runs when ShowCylActivation changes a box to the bit read from the controller;
        ' that write gives the controller the word it already holds. The sender's position in
        ' ChkBoxCyls is the cylinder index.
        SetStateCylActivation(iIndex, Convert.ToInt32(oCheckBox.Checked))
    End Sub
#End Region

#Region "Form Key Down"
    ''' <summary>
    ''' Whether keys typed inside child controls also reach this handler depends on the form's
    ''' KeyPreview setting.
    ''' </summary>
    Private Sub frmIgnitionCoils_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub
#End Region

#Region "Channel Click"
    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oButton As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        Dim iIndex As Integer = CmdCyls.IndexOf(oButton)

        CurrentCylinder = iIndex
        ' When a bank button takes focus, the text box's Leave handler stores that box in
        ' LastFocusedControl, so focus returns to it after the cylinder switch and editing can
        ' continue. The button's own Leave then clears the field.
        If LastFocusedControl IsNot Nothing Then LastFocusedControl.Select()
    End Sub
#End Region

#Region "Command Button Leave"
    Private Sub cmd_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing the field here means focus is sent back only when a value box was the control
        ' left just before a bank button was clicked.
        LastFocusedControl = Nothing
    End Sub
#End Region

#Region "Corr Value Keypress"
    Private Sub txtCorr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim oTextBox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
        Dim ParameterIndex As Int32 = ControlAndParameter(oTextBox)

        ' The key code, the current text, the caret position, the selection length and the
        ' parameter number all go to GetKeyParValue. A result of 0 sets Handled, which stops the
        ' character from being inserted.
        If GetKeyParValue(Asc(e.KeyChar), oTextBox.Text, oTextBox.SelectionStart, oTextBox.SelectionLength, ParameterIndex) = 0 Then e.Handled = True
    End Sub
#End Region

#Region "Corr Value Leave"
    Private Sub txtCorr_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim textbox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        ' A numeric entry is committed by running the KeyDown path with a synthetic Enter.
        ' Non-numeric text is not written, and the box keeps whatever was typed.
        If IsNumeric(textbox.Text) Then
            txtCorr_KeyDown(textbox, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
        End If
        ' This is read by cmd_Click to put focus back on this box after a cylinder button is
        ' pressed.
        LastFocusedControl = textbox
    End Sub
#End Region

#Region "Current Cylinder Changed"
    Private Sub CurrentCylinder_Changed()
        Dim sCyl As String
        ' The label is 1-based: cylinder index 0 is shown as "1".
        sCyl = sLanguage(626) & " " & (CurrentCylinder + 1).ToString

        ShowAdjustmentValues(CurrentCylinder)

        'устанавливаем правильные заголовки для фреймов
        fraIgnitionCorr.Text = sLanguage(2023)
        fraCorrection.Text = sLanguage(2026) & " " & sCyl

        ' Every button is reset first, so afterwards only the current cylinder's button stays dark
        ' with white text.
        For Each oButton As System.Windows.Forms.Button In CmdCyls
            oButton.BackColor = SystemColors.Control        'сбрасываем цветовую гамму в исходное состояние
            oButton.ForeColor = Color.Black
        Next

        'подсвечиваем выделенный кнопки
        CmdCyls(CurrentCylinder).BackColor = Color.FromArgb(107, 107, 107)

        CmdCyls(CurrentCylinder).ForeColor = Color.White

        ' The energy frame title is set only on PHLOXII and the Flexspark title only on PHLOXIII,
        ' matching which panel ShowAdjustmentValues fills.
        If TypeHardware = eHardware.PHLOXII Then
            fraEnergyCorrection.Text = sLanguage(2024)
        ElseIf TypeHardware = eHardware.PHLOXIII Then
            fraFlexsparkCorrection.Text = sLanguage(2025)
        End If


    End Sub
#End Region

#Region "Set Ignition Coils Active = False"
    Private Sub frmIgnitionCoils_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        bIgninitionCoilsActive = False
    End Sub
#End Region

#Region "MakeParameterSet"

    ''' <summary>
    ''' Rebuilds set wIgnitionCoilsSetNumber from scratch. It adds the three advanced parameters and
    ''' then the angle, error and duration numbers for each of lCylCount cylinders, which is 3 + 3 *
    ''' lCylCount numbers (27 for 8 cylinders). It then returns MakeSet's result. Any exception is
    ''' shown and gives False, so the timer tries again on the next tick.
    ''' </summary>
    Public Function MakeParameterSet() As Boolean
        Try

            ClearSet(wIgnitionCoilsSetNumber, False)

            AddToSet(lAdvancedParameters(0), wIgnitionCoilsSetNumber)
            AddToSet(lAdvancedParameters(1), wIgnitionCoilsSetNumber)
            AddToSet(lAdvancedParameters(2), wIgnitionCoilsSetNumber)

            Dim i As Int16
            For i = 0 To lCylCount - 1
                AddToSet(lAngleCylParameter(i), wIgnitionCoilsSetNumber)
                AddToSet(lErrorsCylParameter(i), wIgnitionCoilsSetNumber)
                AddToSet(lDurationCylParameter(i), wIgnitionCoilsSetNumber)
            Next i
            MakeParameterSet = MakeSet(wIgnitionCoilsSetNumber)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            MakeParameterSet = False
        End Try
    End Function


#End Region
#End Region

#Region "Private Methods"

#Region "cmdStartStop_Click"
    ''' <summary>
    ''' The timer runs only while bPictureUpdate is True, and the button caption switches between
    ''' sLanguage(13) and sLanguage(14). Clearing LastFocusedControl keeps a later bank button click
    ''' from pulling focus back to an older box.
    ''' </summary>
    Private Sub cmdStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click
        If bPictureUpdate Then
            bPictureUpdate = False
            cmdStartStop.Text = sLanguage(13)
            tmrIgnitionCoils.Stop()
        Else
            tmrIgnitionCoils.Start()
            bPictureUpdate = True
            cmdStartStop.Text = sLanguage(14)
        End If
        LastFocusedControl = Nothing
    End Sub
#End Region
#Region "timer"
    ''' <summary>
    ''' Nothing happens while offline or paused. The order matters: GetSet runs the set first, then
    ''' the panels and oCylInfo read from sParams, and PaintActualCylInfo draws the oCylInfo values
    ''' just filled.
    ''' </summary>
    Private Sub tmrIgnitionCoils_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrIgnitionCoils.Tick
        If bOnline Then
            If bPictureUpdate Then
                ' A set that failed to build earlier, for example while offline at load, is
                ' rebuilt here. The tick exits if that fails again.
                If (Not bSetReady) Then bSetReady = MakeParameterSet()
                If (Not bSetReady) Then Exit Sub

                GetSet(wIgnitionCoilsSetNumber) 'Execute Set

                ShowAdvancedValues()

                ReadAktualCylInfo()

                PaintActualCylInfo()

            End If
        End If
    End Sub
#End Region
#Region "ReadCylInfo"
    ''' <summary>
    ''' Copies each cylinder's current values from sParams into oCylInfo. Any non-zero error value
    ''' counts as an error. The loop runs over oCylInfo.Length, so the three parameter-number arrays
    ''' need at least that many entries.
    ''' </summary>
    Private Sub ReadAktualCylInfo()
        For i As Integer = 0 To oCylInfo.Length - 1
            oCylInfo(i).fBeginAngleValue = GetParamInfo(sParams, lAngleCylParameter(i)).fValue
            oCylInfo(i).isErrorValue = GetParamInfo(sParams, lErrorsCylParameter(i)).fValue <> 0
            oCylInfo(i).fDurationValue = GetParamInfo(sParams, lDurationCylParameter(i)).fValue
        Next
    End Sub
#End Region
#Region "Close button"
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#End Region
#Region "ShowChartRange"
    ''' <summary>
    ''' fDiagramRange(2) and (3) are the current lower and upper Y limits. Entries (0) and (1) are
    ''' the bounds that txtMin_KeyDown and txtMax_KeyDown clamp them to.
    ''' </summary>
    Private Sub ShowChartRange()
        SetTextByFormat(txtRangeMin, fDiagramRange(2))
        SetTextByFormat(txtRangeMax, fDiagramRange(3))
    End Sub
#End Region

#Region "Value Enter"
    Private Sub txt_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _
    txtRangeMin.Enter, _
    txtRangeMax.Enter, _
    txtFlexsparkPeakCorr.Enter, _
    txtFlexsparkHoldCorr.Enter, _
    txtFlexsparkLengthCorr.Enter, _
    txtIgnitionEnergyCorr.Enter
        Dim textbox As System.Windows.Forms.TextBox = CType(eventSender, System.Windows.Forms.TextBox)
        Try
            BeginInvoke(New Action(Sub() textbox.SelectAll()))  'переводим в BeginInvoke, т.к. Enter вызывается быстрее, чем изменяется текст (т.е. не работает при нажатии мыши)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region
#Region "chart ange keypress"
    Private Sub txtRange_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        txtRangeMin.KeyPress, _
        txtRangeMax.KeyPress

        Dim tb As TextBox = CType(sender, TextBox)
        ' isKeyAllow receives the box, the character, a flag that is True only when the lower
        ' bound fDiagramRange(0) is negative, and 5, the length of "180.0". Handled is set
        ' whenever it refuses the key.
        e.Handled = Not isKeyAllow(tb, e.KeyChar, fDiagramRange(0) < 0, "180.0".Length)
    End Sub
#End Region

#Region "Chart Leave"
    Private Sub txt_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtRangeMax.Leave, _
        txtRangeMin.Leave

        Dim textbox As System.Windows.Forms.TextBox = CType(eventSender, System.Windows.Forms.TextBox)

        Try
            ' Numeric text is committed through the min or max Enter path. Clearing
            ' LastFocusedControl afterwards means a bank button never sends focus back to a range
            ' box.
            If IsNumeric(textbox.Text) Then
                If textbox Is txtRangeMin Then
                    txtMin_KeyDown(textbox, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                Else
                    txtMax_KeyDown(textbox, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
                End If
            End If

            LastFocusedControl = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Min Enter"
    ''' <summary>
    ''' Enter clamps the typed minimum to at least fDiagramRange(0) and to at most 0.1 below the
    ''' current maximum, then applies it to both Y axes of both charts. With bound -10 and max 40,
    ''' typing -20 gives -10 and typing 45 gives 39.9. Non-numeric text changes nothing, and the box
    ''' is rewritten with the current minimum.
    ''' </summary>
    Private Sub txtMin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRangeMin.KeyDown
        Dim lData As Double
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then

            If IsNumeric(txtRangeMin.Text) Then
                lData = TextToDouble(txtRangeMin.Text)
                If lData < fDiagramRange(0) Then lData = fDiagramRange(0)
                ' The >= comparison keeps the minimum strictly below the maximum, so an equal
                ' value is pushed down by 0.1 as well.
                If lData >= fDiagramRange(3) Then
                    lData = fDiagramRange(3) - 0.1
                End If

                fDiagramRange(2) = lData 'сохраняем новое значение
                'задаем для chart
                ChrtBankA.ChartArea.AxisY.Min = fDiagramRange(2)
                ChrtBankA.ChartArea.AxisY2.Min = fDiagramRange(2)

                ChrtBankB.ChartArea.AxisY.Min = ChrtBankA.ChartArea.AxisY.Min
                ChrtBankB.ChartArea.AxisY2.Min = ChrtBankA.ChartArea.AxisY2.Min


            End If

            SetTextByFormat(txtRangeMin, fDiagramRange(2)) 'устанавливаем значение в TextBox

            'автоселект
            txtRangeMin.SelectAll()
            e.Handled = True
        End If
    End Sub
#End Region
#Region "Is Ignition Angle Parameters Exist"
    ''' <summary>
    ''' Needs the five shared angle parameters plus four per cylinder, at kParameter1AngleCorrX0Y0 +
    ''' corner + 4 * cylinder. For 6 cylinders that is numbers +0 to +23. The cylinder count is read
    ''' from the kParameterCylsCount value, and with a count of 0 only the shared numbers are
    ''' checked.
    ''' </summary>
    Private Function isCorrIgnitionAngleParametersExist() As Boolean

        If Not NumberExist(kParameterAngleCorrActivate, Nothing) Then Return False
        If Not NumberExist(kParameterAngleCorrX0, Nothing) Then Return False
        If Not NumberExist(kParameterAngleCorrX1, Nothing) Then Return False
        If Not NumberExist(kParameterAngleCorrY0, Nothing) Then Return False
        If Not NumberExist(kParameterAngleCorrY1, Nothing) Then Return False

        For iCylIndex As Integer = 0 To GetParamInfo(sParams, kParameterCylsCount).fValue - 1
            For iCorrIndex As Integer = 0 To 3 'angle correction settings x0y0, x1y0, x0y1, x1y1
                If Not NumberExist(kParameter1AngleCorrX0Y0 + iCorrIndex + 4 * iCylIndex, Nothing) Then Return False
            Next
        Next

        Return True
    End Function
#End Region
#Region "Is Fexspark Parameters Exist"
    ''' <summary>
    ''' Needs the activate parameter plus one peak, one hold and one length parameter per cylinder,
    ''' each block numbered consecutively from its base.
    ''' </summary>
    Private Function isCorrFlexparkParametersExist() As Boolean

        If Not NumberExist(kParameterFlexparkCorrActivate, Nothing) Then Return False

        For iCylIndex As Integer = 0 To GetParamInfo(sParams, kParameterCylsCount).fValue - 1
            If Not NumberExist(kParameter1PeakCorr + iCylIndex, Nothing) Then Return False
            If Not NumberExist(kParameter1HoldCorr + iCylIndex, Nothing) Then Return False
            If Not NumberExist(kParameter1LengthCorr + iCylIndex, Nothing) Then Return False
        Next

        Return True
    End Function
#End Region
#Region "Is Energy Parameters Exist"
    ''' <summary>
    ''' Needs the activate parameter plus one energy parameter per cylinder, numbered from
    ''' kParameter1EnergyCorr upward.
    ''' </summary>
    Private Function IsCorrIgnitionEnergyParametersExist() As Boolean

        If Not NumberExist(kParameterEnergyCorrActivate, Nothing) Then Return False

        For iCylIndex As Integer = 0 To GetParamInfo(sParams, kParameterCylsCount).fValue - 1
            If Not NumberExist(kParameter1EnergyCorr + iCylIndex, Nothing) Then Return False
        Next

        Return True
    End Function
#End Region
#Region "Calc Duration"
    ''' <summary>
    ''' The result is the begin angle minus duration * speed * 6 / 1000. For example, begin 30,
    ''' duration 2 and speed 3000 give 30 - 36 = -6.
    ''' </summary>
    Private Function GetDurationByCyl(ByVal CylInfo As frmIgnitionCoils.CylinderInfo, _
                                      ByVal speed As Double) As Double
        With CylInfo
            Dim result As Double = .fBeginAngleValue
            result -= .fDurationValue * speed * 6 / 1000
            Return result
        End With 'CylInfo
    End Function
#End Region
#Region "Show Activate Mask"
    Private Sub ShowActivateMask()
        ' The parameter value is converted to a CheckState. When the state changes,
        ' CheckStateChanged fires and chkBox_CheckStateChanged writes 0 or 1 back and recolours
        ' the cylinder boxes.
        chkActivateMask.CheckState = GetParamInfo(sParams, GetParameterNumber(chkActivateMask)).fValue
        ShowCylActivation()
    End Sub
#End Region
#Region "ShowAdjustmentValues"
    Private Sub ShowAdjustmentValues(ByVal CylIndex As Int32)
        ShowIgnitionAnglePanelValues(CylIndex)

        If TypeHardware = eHardware.PHLOXII Then
            ShowIgnitionEnergyPanelVaules(CylIndex)
        ElseIf TypeHardware = eHardware.PHLOXIII Then
            ShowFlexsparkPanelVaules(CylIndex)
        End If
    End Sub
#End Region
#Region "ShowIgnitionAnglePanelValues"
    ''' <summary>
    ''' Boxes 0-3 get offset -1 and always show the shared parameters. Boxes 4-7 get CylIndex * 4,
    ''' for example +12 for cylinder 3. Cylinder 0's offset of 0 leaves the base number unchanged,
    ''' because SetValueInTextBox adds only positive offsets.
    ''' </summary>
    Private Sub ShowIgnitionAnglePanelValues(ByVal CylIndex As Int32)
        chkIngnitionCorrection.CheckState = GetParamInfo(sParams, GetParameterNumber(chkIngnitionCorrection)).fValue

        SetValueInTextBox(txtAngleCorrection(0), -1)
        SetValueInTextBox(txtAngleCorrection(1), -1)
        SetValueInTextBox(txtAngleCorrection(2), -1)
        SetValueInTextBox(txtAngleCorrection(3), -1)

        SetValueInTextBox(txtAngleCorrection(4), CylIndex * 4)
        SetValueInTextBox(txtAngleCorrection(5), CylIndex * 4)
        SetValueInTextBox(txtAngleCorrection(6), CylIndex * 4)
        SetValueInTextBox(txtAngleCorrection(7), CylIndex * 4)
    End Sub
#End Region
#Region "ShowFlexsparkPanelVaules"
    'Показываем величины
    Private Sub ShowFlexsparkPanelVaules(ByVal CylIndex As Int32)
        ' The three Flexspark parameters are laid out one per cylinder, so the cylinder index
        ' itself is the offset.
        chkFlexsparkCorrActivate.CheckState = GetParamInfo(sParams, GetParameterNumber(chkFlexsparkCorrActivate)).fValue
        SetValueInTextBox(txtFlexsparkPeakCorr, CylIndex)
        SetValueInTextBox(txtFlexsparkHoldCorr, CylIndex)
        SetValueInTextBox(txtFlexsparkLengthCorr, CylIndex)
    End Sub
#End Region
#Region "ShowIgnitionEnergyPanelVaules"
    Private Sub ShowIgnitionEnergyPanelVaules(ByVal CylIndex As Int32)
        chkEnergyCorrActivate.CheckState = GetParamInfo(sParams, GetParameterNumber(chkEnergyCorrActivate)).fValue
        SetValueInTextBox(txtIgnitionEnergyCorr, CylIndex)
    End Sub
#End Region

#Region "chkBox_CheckStateChanged"
    Private Sub chkBox_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    chkIngnitionCorrection.CheckStateChanged, _
    chkEnergyCorrActivate.CheckStateChanged, _
    chkFlexsparkCorrActivate.CheckStateChanged, _
    chkActivateMask.CheckStateChanged

        Dim oCheckBox As System.Windows.Forms.CheckBox = CType(sender, System.Windows.Forms.CheckBox)
        ' Only Checked writes 1. Unchecked and Indeterminate both write 0.
        If oCheckBox.CheckState = CheckState.Checked Then
            SetValue(GetParameterNumber(oCheckBox), 1, 0)
        Else
            SetValue(GetParameterNumber(oCheckBox), 0, 0)
        End If

        ' Only the mask box recolours the cylinder check boxes.
        If oCheckBox.Equals(chkActivateMask) Then CheckBoxActiveChange(oCheckBox.CheckState <> CheckState.Unchecked)

        LastFocusedControl = Nothing
    End Sub
#End Region

#Region "Check Box Active Change"
    ''' <summary>
    ''' делаем check box недоступными для выделения
    ''' </summary>
    Private Sub CheckBoxActiveChange(ByVal isActive As Boolean)
        ' Only the background colour changes: white when active, light gray otherwise. The boxes
        ' stay clickable.
        For Each oCheckBox As FenneVikCheckBox In ChkBoxCyls
            If isActive Then
                oCheckBox.BackColor = Color.White
            Else
                oCheckBox.BackColor = Color.LightGray
            End If
        Next
    End Sub
#End Region

#Region "ShowCyzzActivation"
    ''' <summary>
    ''' The first 16 boxes read bit i of kParameterCyl1_16_Activate, and the rest read bit i - 16 of
    ''' kParameterCyl16_24_Activate. For example, box 18 reads bit 2 of the second word.
    ''' </summary>
    Private Sub ShowCylActivation()
        For i As Integer = 0 To ChkBoxCyls.Count - 1
            If i < 16 Then
                ChkBoxCyls(i).Checked = GetValueFromBits(GetParamInfo(sParams, kParameterCyl1_16_Activate).fValue, i, 1)
            Else
                ChkBoxCyls(i).Checked = GetValueFromBits(GetParamInfo(sParams, kParameterCyl16_24_Activate).fValue, i - 16, 1)
            End If
        Next
    End Sub
#End Region
#Region "SetStateCylActivation"
    Private Sub SetStateCylActivation(ByVal index As Int32, ByVal iValue As Int32)
        ' This is the inverse of ShowCylActivation. Index 20 selects the second word and bit 4.
        ' The whole word is read, one bit is changed and the word is written back, so the other
        ' cylinders' bits keep the values held in sParams.
        Dim iParameter As Int32 = IIf((index < 16), kParameterCyl1_16_Activate, kParameterCyl16_24_Activate)
        Dim Value As Double = GetParamInfo(sParams, iParameter).fValue

        Value = SetValueInBits(Value, If((index < 16), index, index - 16), iValue, Nothing)
        SetValue(iParameter, Value, 0)
    End Sub
#End Region


#Region "Event Handlers for Paint chart"
    ''' <summary>
    ''' For each point of series 0, the point's data coordinates are converted to pixels. The
    ''' matching check box and button are then centred on that x while their y stays put. Bank A's
    ''' data index is the control index directly.
    ''' </summary>
    Private Sub ChrtBankA_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ChrtBankA.Paint
        Dim x As Integer
        Dim y As Integer
        'выбираем чарт
        Dim oChart As C1.Win.C1Chart.C1Chart = CType(sender, C1.Win.C1Chart.C1Chart)

        Dim CurDataSeries As C1.Win.C1Chart.ChartDataSeries = oChart.ChartGroups(0).ChartData(0)
        For DataIndex As Integer = 0 To CurDataSeries.X.Length - 1
            oChart.ChartGroups(0).DataCoordToCoord(CurDataSeries.X(DataIndex), CurDataSeries.Y(DataIndex), x, y)
            ChkBoxCyls(DataIndex).Location = New System.Drawing.Point(x - ChkBoxCyls(DataIndex).Size.Width / 2, ChkBoxCyls(DataIndex).Location.Y)
            CmdCyls(DataIndex).Location = New System.Drawing.Point(x - CmdCyls(DataIndex).Size.Width / 2, CmdCyls(DataIndex).Location.Y)
        Next
        CurDataSeries = Nothing
    End Sub
    Private Sub ChrtBankB_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ChrtBankB.Paint
        Dim x As Integer
        Dim y As Integer
        Dim CheckBoxIndex As Int32
        'выбираем чарт
        Dim oChart As C1.Win.C1Chart.C1Chart = CType(sender, C1.Win.C1Chart.C1Chart)

        Dim CurDataSeries As C1.Win.C1Chart.ChartDataSeries = oChart.ChartGroups(0).ChartData(0)
        For DataIndex As Integer = 0 To CurDataSeries.X.Length - 1
            ' Bank B's controls follow bank A's in the lists, so point 0 of bank B moves control
            ' number kMaxCountCylInPortA.
            CheckBoxIndex = DataIndex + kMaxCountCylInPortA

            oChart.ChartGroups(0).DataCoordToCoord(CurDataSeries.X(DataIndex), CurDataSeries.Y(DataIndex), x, y)
            ChkBoxCyls(CheckBoxIndex).Location = New System.Drawing.Point(x - ChkBoxCyls(CheckBoxIndex).Size.Width / 2, ChkBoxCyls(CheckBoxIndex).Location.Y)
            CmdCyls(CheckBoxIndex).Location = New System.Drawing.Point(x - CmdCyls(CheckBoxIndex).Size.Width / 2, CmdCyls(CheckBoxIndex).Location.Y)

        Next
        CurDataSeries = Nothing
    End Sub
#End Region
#Region "txt_KeyPress"
    Private Sub txtEnergyOrFlexParkCorr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtFlexsparkPeakCorr.KeyPress, _
    txtFlexsparkLengthCorr.KeyPress, _
    txtFlexsparkHoldCorr.KeyPress, _
    txtIgnitionEnergyCorr.KeyPress

        Dim oTextBox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)
        Dim ParameterIndex As Int32 = ControlAndParameter(oTextBox)

        ' This is the same key filter as txtCorr_KeyPress, for the energy and Flexspark boxes.
        If GetKeyParValue(Asc(e.KeyChar), oTextBox.Text, oTextBox.SelectionStart, oTextBox.SelectionLength, ParameterIndex) = 0 Then e.Handled = True
    End Sub
#End Region
#Region "txtValue_Leave"
    Private Sub txtEnergyOrFlexParkCorr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtFlexsparkPeakCorr.Leave, _
    txtFlexsparkLengthCorr.Leave, _
    txtFlexsparkHoldCorr.Leave, _
    txtIgnitionEnergyCorr.Leave

        Dim textbox As System.Windows.Forms.TextBox = CType(sender, System.Windows.Forms.TextBox)

        ' Numeric text is committed through the Enter path, and the box is stored for cmd_Click as
        ' in txtCorr_Leave.
        If IsNumeric(textbox.Text) Then
            txtEnergyOrFlexParkCorr_KeyDown(textbox, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter))
        End If

        LastFocusedControl = textbox
    End Sub
#End Region
#Region "Chart"
    ''' <summary>
    ''' Adds 24 point styles. The first kMaxCountCylInPortA go to bank A with point index i, and the
    ''' rest go to bank B with index i - kMaxCountCylInPortA. Each style picks one point of series 1
    ''' by index, filling it solid yellow with an outline in the plot background colour.
    ''' </summary>
    Private Sub CreateNewStylePoint()
        'задаем в оба chart новый стиль точки, где выбранная точка становится желтым квадратом
        Dim oNewPointStyle As C1.Win.C1Chart.PointStyle
        Dim oChart As C1.Win.C1Chart.C1Chart
        Dim iIndexPoint As Int32
        For i As Int32 = 0 To 23
            oNewPointStyle = New C1.Win.C1Chart.PointStyle()
            If i < kMaxCountCylInPortA Then
                oChart = ChrtBankA
                iIndexPoint = i
            Else
                oChart = ChrtBankB
                iIndexPoint = i - kMaxCountCylInPortA
            End If

            With oNewPointStyle
                .Selection = C1.Win.C1Chart.PointStyleSelectionEnum.PointIndex
                .FillStyle.Color1 = Color.Yellow
                .FillStyle.Color2 = Color.Yellow
                .FillStyle.FillType = C1.Win.C1Chart.FillTypeEnum.Solid
                .SeriesIndex = 1
                .PointIndex = iIndexPoint
                .SymbolStyle.OutlineWidth = 0
                .FillStyle.OutlineColor = oChart.ChartArea.PlotArea.BackColor
            End With

            oChart.ChartGroups(0).ChartData.PointStylesList.Add(oNewPointStyle)
        Next
    End Sub
    ''' <summary>
    ''' Changes the fill of one stored point style. With bBlackOutline Nothing the outline is left
    ''' as it is, True makes it black, and False sets it to the fill colour so no outline shows.
    ''' </summary>
    Private Sub SetColorBar(ByVal chrt As C1.Win.C1Chart.C1Chart, ByVal iPointIndex As Integer, ByVal oColor As Color, ByVal bBlackOutline As Boolean?)
        With chrt.ChartGroups(0).ChartData.PointStylesList(iPointIndex)
            .FillStyle.Color1 = oColor
            .FillStyle.Color2 = oColor
            If bBlackOutline.HasValue Then
                If bBlackOutline.Value Then
                    .FillStyle.OutlineColor = Color.Black
                Else
                    .FillStyle.OutlineColor = oColor
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Empties the X and Y data of series 0 and 1 and the X axis value labels on both charts. The
    ''' point styles are not touched.
    ''' </summary>
    Private Sub ClearCharts()
        For Each oChart As C1.Win.C1Chart.C1Chart In {ChrtBankA, ChrtBankB}
            With oChart
                For i As Int32 = 0 To 1
                    .ChartGroups(0).ChartData(i).X.Clear()
                    .ChartGroups(0).ChartData(i).Y.Clear()
                Next

                .ChartArea.AxisX.ValueLabels.Clear()
            End With
        Next
    End Sub
#End Region

#Region "CylinderInfo"
    Partial Private Class CylinderInfo
        ''' <summary>
        ''' Filled from lAngleCylParameter in ReadAktualCylInfo and used as the starting value in
        ''' GetDurationByCyl.
        ''' </summary>
        Public Property fBeginAngleValue As Double
    End Class
#End Region

#End Region

#Region "Value boxes: show, step and write"
    ''' <summary>
    ''' Shows in the box the value of its parameter (ControlAndParameter) plus iOffset, the
    ''' cylinder's offset; -1 means the shared parameter itself. The number shown is kept in Tag for
    ''' the key handlers.
    ''' </summary>
    Private Sub SetValueInTextBox(ByVal oTextBox As System.Windows.Forms.TextBox, ByVal iOffset As Integer)
        Dim lNumber As Integer = GetParameterNumber(oTextBox)
        ' A negative number means the box has no parameter mapping, so the box is left untouched.
        If lNumber < 0 Then Exit Sub
        ' Offsets 0 and -1 both keep the base number, and only a positive offset moves to another
        ' cylinder's parameter.
        If iOffset > 0 Then lNumber += iOffset
        ' Tag is stored even if the number is not found below, so ValueBoxKeyDown then writes to
        ' the cylinder's parameter rather than the base one.
        oTextBox.Tag = lNumber
        Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
        If lIndex >= 0 Then oTextBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
    End Sub

    ''' <summary>
    ''' Shows a chart limit with one decimal.
    ''' </summary>
    Private Sub SetTextByFormat(ByVal oTextBox As System.Windows.Forms.TextBox, ByVal fValue As Double)
        ' The value is formatted with one decimal in the current culture, for example 12.34
        ' becomes "12.3".
        oTextBox.Text = Format(fValue, "0.0")
    End Sub

    ''' <summary>
    ''' Up/Down step the parameter shown in the box by its step (Params.ValueStepChange) and write
    ''' it; Enter writes the typed value. The box then shows the value the unit holds.
    ''' </summary>
    Private Sub ValueBoxKeyDown(ByVal oTextBox As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Tag, set by SetValueInTextBox, gives the cylinder-specific number. Without it the box's
        ' base number is used.
        Dim lNumber As Integer = If(TypeOf oTextBox.Tag Is Integer, CInt(oTextBox.Tag), GetParameterNumber(oTextBox))
        Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
        If lIndex < 0 Then Exit Sub
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down
                ' Up or Down computes the next value from the value now in sParams, not from the
                ' typed text, so unsaved typing is discarded.
                SetValue(lNumber, ValueStepChange(sParams(lIndex).fValue, lNumber, e), Me.Handle.ToInt32)
                e.Handled = True
            Case System.Windows.Forms.Keys.Enter
                ' Non-numeric text writes nothing, but the line after the Select still rewrites
                ' the box from sParams, which undoes the typing.
                If IsNumeric(oTextBox.Text) Then SetValue(lNumber, TextToDouble(oTextBox.Text), Me.Handle.ToInt32)
                e.Handled = True
            Case Else
                ' Other keys leave the box and the charts untouched.
                Exit Sub
        End Select
        oTextBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
        oTextBox.SelectAll()
        ' Repainting both charts runs their Paint handlers, which place the cylinder controls
        ' again.
        ChrtBankA.Invalidate()
        ChrtBankB.Invalidate()
    End Sub

    Private Sub txtCorr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ValueBoxKeyDown(CType(sender, System.Windows.Forms.TextBox), e)
    End Sub

    ''' <summary>
    ''' Both handler routes end in ValueBoxKeyDown. The Leave handlers pass a new Enter
    ''' KeyEventArgs, so setting Handled on it has no effect.
    ''' </summary>
    Private Sub txtEnergyOrFlexParkCorr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    txtFlexsparkPeakCorr.KeyDown, _
    txtFlexsparkLengthCorr.KeyDown, _
    txtFlexsparkHoldCorr.KeyDown, _
    txtIgnitionEnergyCorr.KeyDown
        ValueBoxKeyDown(CType(sender, System.Windows.Forms.TextBox), e)
    End Sub

    ''' <summary>
    ''' Enter takes the upper chart limit: at most the upper bound fDiagramRange(1) and at least 0.1
    ''' above the current minimum, as txtMin_KeyDown keeps the minimum.
    ''' </summary>
    Private Sub txtMax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRangeMax.KeyDown
        ' lData starts as the current maximum, so Enter with non-numeric text just redisplays it.
        ' With upper bound 180 and minimum 10, typing 200 gives 180 and typing 5 gives 10.1.
        Dim lData As Double = fDiagramRange(3)
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If IsNumeric(txtRangeMax.Text) Then
                lData = TextToDouble(txtRangeMax.Text)
                If lData > fDiagramRange(1) Then lData = fDiagramRange(1)
                If lData <= fDiagramRange(2) Then
                    lData = fDiagramRange(2) + 0.1
                End If
                fDiagramRange(3) = lData
                ChrtBankA.ChartArea.AxisY.Max = fDiagramRange(3)
                ChrtBankA.ChartArea.AxisY2.Max = fDiagramRange(3)
                ChrtBankB.ChartArea.AxisY.Max = ChrtBankA.ChartArea.AxisY.Max
                ChrtBankB.ChartArea.AxisY2.Max = ChrtBankA.ChartArea.AxisY2.Max
            End If
            SetTextByFormat(txtRangeMax, lData)
            txtRangeMax.SelectAll()
            e.Handled = True
        End If
    End Sub
#End Region

End Class
