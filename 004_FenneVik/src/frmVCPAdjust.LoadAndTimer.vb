' Sets up and drives a live adjustment form for three-phase generator and mains voltages, line
' currents and the related cos phi, sin phi and reactive-power readings. On load it collects the
' numbered designer controls into indexed arrays, wires their event handlers, reserves a
' communication set number and runs the initialisation, raising bFormIsLoaded last. A timer then
' reads each phase's values from sParams between StartSet and ReadSet on that set number, smooths
' the voltages and shows them scaled by the CT and VT factors. Those factors are recomputed by the
' ratio option handlers. The adjust-factor text boxes commit edits through their KeyPress handler,
' which Up/Down and Leave also call.
#Region "Uses"

Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input

'-------------------------------------------------------------------------------
' Module      : frmVCPAdjust.frm
'
' Description : form for settings and adjustments
'
' Created     : 18.06.2009
'-------------------------------------------------------------------------------

#End Region

#Region "FenneVik"

Partial Friend Class frmVCPAdjust
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads; the order matters because bInit and bFormIsLoaded bracket the
    ''' setup so that handlers can tell initialisation apart from user input.
    ''' </summary>
    Private Sub frmVCPAdjust_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Shared running index for every control-array scan below; it is reset to 0 before each
        ' scan.
        Dim b As Integer = 0
        Dim ctl As Control

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        bInit = True

        ' The set number is kept for the form's lifetime: the timer starts and reads it on every
        ' tick, and FormClosed releases it with ClearSet.
        wVCPAdjustSetNumber = Kommunikation.GetNewSetNumber()

        '------- Set window start pos --------

        SetWinStartPos(Me)

        ctl = Nothing
        ' Each scan looks up "_name_0", "_name_1", … and stops at the first name that is not
        ' found, so the numbering must be contiguous from 0: if "_lblCTCurrent_1" were missing,
        ' "_lblCTCurrent_2" would never be registered, and if "_x_0" is missing the array stays
        ' empty.
        While True
            ctl = GetControlByName("_lblCTCurrent_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            ' SetIndex ties the control to position b, so lblCTCurrent(b) in the timer and
            ' GetIndex in the handlers resolve to this control.
            Me.lblCTCurrent.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblCTRatioUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblCTRatioUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblCurrentPhase_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblCurrentPhase.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblCosPhi_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblCosPhi.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblCurrentPhaseShift_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblCurrentPhaseShift.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblCurrentUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblCurrentUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenLinePhase_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenLinePhase.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenLineVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenLineVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenPhasePhase_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenPhasePhase.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenPhaseVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenPhaseVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenVTPhaseVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenVTPhaseVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblGenVTVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblGenVTVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblLineCurrent_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblLineCurrent.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsLinePhase_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsLinePhase.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsLineVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsLineVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsPhasePhase_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsPhasePhase.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsPhaseVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsPhaseVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsVTPhaseVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsVTPhaseVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblMainsVTVoltage_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblMainsVTVoltage.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblPhaseShiftAdjustUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblPhaseShiftAdjustUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblSinPhi_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblSinPhi.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblVAR_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblVAR.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblVARUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblVARUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_lblVTRatioUnit_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.lblVTRatioUnit.SetIndex(ctl, b)
            b = b + 1
        End While

        ' The radio and text-box arrays also get their handlers attached here rather than through
        ' Handles clauses, because each handler serves every member of its array and uses GetIndex
        ' to find which one raised the event.
        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_optCTRatio_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.optCTRatio.SetIndex(ctl, b)
            ' The CheckedChanged handler ignores events until bFormIsLoaded is True, so any check
            ' changes made before the end of this method do not recompute the CT factor.
            AddHandler CType(ctl, RadioButton).CheckedChanged, AddressOf optCTRatio_CheckedChanged
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_optVTRatio_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.optVTRatio.SetIndex(ctl, b)
            AddHandler CType(ctl, RadioButton).CheckedChanged, AddressOf optVTRatio_CheckedChanged
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ' Each text-box array gets the same four handlers: Enter selects the text, KeyPress
            ' commits it, KeyDown steps it with Up/Down, and Leave commits on focus loss.
            ctl = GetControlByName("_txtCurrentAdjustFactor_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.txtCurrentAdjustFactor.SetIndex(ctl, b)
            AddHandler CType(ctl, TextBox).Enter, AddressOf txtCurrentAdjustFactor_Enter
            AddHandler CType(ctl, TextBox).KeyPress, AddressOf txtCurrentAdjustFactor_KeyPress
            AddHandler CType(ctl, TextBox).KeyDown, AddressOf txtCurrentAdjustFactor_KeyDown
            AddHandler CType(ctl, TextBox).Leave, AddressOf txtCurrentAdjustFactor_Leave
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_txtCurrentOffset_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.txtCurrentOffset.SetIndex(ctl, b)
            AddHandler CType(ctl, TextBox).Enter, AddressOf txtCurrentOffset_Enter
            AddHandler CType(ctl, TextBox).KeyPress, AddressOf txtCurrentOffset_KeyPress
            AddHandler CType(ctl, TextBox).KeyDown, AddressOf txtCurrentOffset_KeyDown
            AddHandler CType(ctl, TextBox).Leave, AddressOf txtCurrentOffset_Leave
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_txtGenAdjustFactor_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.txtGenAdjustFactor.SetIndex(ctl, b)
            AddHandler CType(ctl, TextBox).Enter, AddressOf txtGenAdjustFactor_Enter
            AddHandler CType(ctl, TextBox).KeyPress, AddressOf txtGenAdjustFactor_KeyPress
            AddHandler CType(ctl, TextBox).KeyDown, AddressOf txtGenAdjustFactor_KeyDown
            AddHandler CType(ctl, TextBox).Leave, AddressOf txtGenAdjustFactor_Leave
            b = b + 1
        End While

        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_txtMainsAdjustFactor_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.txtMainsAdjustFactor.SetIndex(ctl, b)
            AddHandler CType(ctl, TextBox).Enter, AddressOf txtMainsAdjustFactor_Enter
            AddHandler CType(ctl, TextBox).KeyPress, AddressOf txtMainsAdjustFactor_KeyPress
            AddHandler CType(ctl, TextBox).KeyDown, AddressOf txtMainsAdjustFactor_KeyDown
            AddHandler CType(ctl, TextBox).Leave, AddressOf txtMainsAdjustFactor_Leave
            b = b + 1
        End While


        b = 0
        ctl = Nothing
        While True
            ctl = GetControlByName("_txtPhaseShiftAdjustFactor_" & b, Me)
            If (IsNothing(ctl)) Then Exit While
            Me.txtPhaseShiftAdjustFactor.SetIndex(ctl, b)
            AddHandler CType(ctl, TextBox).Enter, AddressOf txtPhaseShiftAdjustFactor_Enter
            AddHandler CType(ctl, TextBox).KeyPress, AddressOf txtPhaseShiftAdjustFactor_KeyPress
            AddHandler CType(ctl, TextBox).KeyDown, AddressOf txtPhaseShiftAdjustFactor_KeyDown
            AddHandler CType(ctl, TextBox).Leave, AddressOf txtPhaseShiftAdjustFactor_Leave
            b = b + 1
        End While

        ' Runs after the arrays are built, so the font setting reaches the controls that were just
        ' indexed.
        SetLanguageText()

        ' InitVCPAdjust runs while bInit is still True and before bFormIsLoaded is set, so it can
        ' fill controls without the ratio handlers reacting.
        Call InitVCPAdjust()

        bInit = False

        Cursor.Current = Cursors.Default

        ' Set last; it is the gate checked by optCTRatio_CheckedChanged and
        ' optVTRatio_CheckedChanged.
        bFormIsLoaded = True

    End Sub


    ''' <summary>
    ''' Public so that the language or font can be reapplied after the form is open; at present it
    ''' only calls SetFormFont with an empty second argument.
    ''' </summary>
    Public Sub SetLanguageText()

        SetFormFont(Me, "")

    End Sub


    ''' <summary>
    ''' On close the set reserved at load is released and the form's adjustment settings are written
    ''' back through SaveIniVcpAdjust.
    ''' </summary>
    Private Sub frmVCPAdjust_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ClearSet(wVCPAdjustSetNumber, True)

        SaveIniVcpAdjust()

    End Sub

    ''' <summary>
    ''' Shared by every optCTRatio button; selects the CT secondary rating and recomputes the factor
    ''' the timer uses for the CT current display.
    ''' </summary>
    Private Sub optCTRatio_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Short

        If bFormIsLoaded = False Then Exit Sub

        ' CheckedChanged fires both for the button being cleared and for the one being set, so
        ' only the newly checked button is acted on.
        If eventSender.Checked Then
            Index = optCTRatio.GetIndex(DirectCast(eventSender, RadioButton))

            ' Index 0 gives a 1 A secondary side; every other index gives 5 A.
            If Index = 0 Then
                fCTSecSide = 1
            Else
                fCTSecSide = 5
            End If

            wCTSecSideIndex = Index
            ' Example: with fCTSecSide 5, fCTPrimSide 100 and fCTRatio 1 the factor is 5 / 100 * 1
            ' = 0.05; it is only recomputed here, so a change to fCTPrimSide or fCTRatio takes
            ' effect in the display after the next option change.
            fCTPhaseFactor = (fCTSecSide / fCTPrimSide) * fCTRatio

        End If

    End Sub


    ''' <summary>
    ''' Shared by every optVTRatio button; selects the VT secondary voltage and recomputes the
    ''' factor the timer applies to every generator and mains voltage display.
    ''' </summary>
    Private Sub optVTRatio_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Short

        If bFormIsLoaded = False Then Exit Sub

        If eventSender.Checked Then

            Index = optVTRatio.GetIndex(DirectCast(eventSender, RadioButton))

            ' Only indexes 0 (110) and 1 (440) change fVTSecSide; any other index keeps the
            ' previous value while still being stored in wVTSecSideIndex below.
            Select Case Index
                Case 0
                    fVTSecSide = 110
                Case 1
                    fVTSecSide = 440
            End Select

            wVTSecSideIndex = Index
            ' Example: with 110 on the secondary and fVTPrimSide 11000 the factor is 110 / 11000 =
            ' 0.01, so a filtered 10000 V shows as 100.00 V on the VT labels.
            fVTPhaseFactor = fVTSecSide / fVTPrimSide

        End If

    End Sub

    ''' <summary>
    ''' Periodic refresh of all three phases; it does the work only while online and with the set
    ''' ready, otherwise it resets the ready flag and unlocks the mains inputs.
    ''' </summary>
    Private Sub tmrVCPAdjust_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrVCPAdjust.Tick


        ' Both flags must be True. Nothing in this file sets bVCPSetReady to True, but the else
        ' branch clears it whenever this check fails.
        If bOnline And bVCPSetReady Then

            ' The values for every phase are read from sParams between this StartSet and the
            ' ReadSet at the end of the branch, both on the set number reserved at load.
            StartSet(wVCPAdjustSetNumber)

            Dim b As Short

            With sIndex
                ' Indexes 0 to 2 address the three phases in every label, text-box and sIndex
                ' array used below, so each of those arrays must hold at least three entries.
                For b = 0 To 2

                    ' First-order filter with weight wFilterConst: new = (old * (N - 1) + raw) /
                    ' N. Example with N = 4, old 400 and raw 404: (1200 + 404) / 4 = 401. N = 1
                    ' shows the raw value directly. The filtered value persists between ticks in
                    ' fGenLineVoltageFiltered.
                    fGenLineVoltageFiltered(b) = (fGenLineVoltageFiltered(b) * (wFilterConst - 1) + sParams(.lGenLineVoltage(b)).fValue) / wFilterConst

                    lblGenLineVoltage(b).Text = GetParamFormat(.lGenLineVoltage(b), fGenLineVoltageFiltered(b), False) & " " & sParams(.lGenLineVoltage(b)).sUnit

                    ' The VT label shows the filtered voltage multiplied by the VT factor from
                    ' optVTRatio, with two decimals; the line and phase voltages of both generator
                    ' and mains use the same pattern.
                    lblGenVTVoltage(b).Text = Format((fVTPhaseFactor * (fGenLineVoltageFiltered(b))), "0.00") & " V"

                    fGenPhaseVoltageFiltered(b) = (fGenPhaseVoltageFiltered(b) * (wFilterConst - 1) + sParams(.lGenPhaseVoltage(b)).fValue) / wFilterConst

                    lblGenPhaseVoltage(b).Text = GetParamFormat(.lGenPhaseVoltage(b), fGenPhaseVoltageFiltered(b), False) & " " & sParams(.lGenPhaseVoltage(b)).sUnit
                    lblGenVTPhaseVoltage(b).Text = Format((fVTPhaseFactor * (fGenPhaseVoltageFiltered(b))), "0.00") & " V"

                    'VoltageMains
                    fMainsLineVoltageFiltered(b) = (fMainsLineVoltageFiltered(b) * (wFilterConst - 1) + sParams(.lMainsLineVoltage(b)).fValue) / wFilterConst

                    lblMainsLineVoltage(b).Text = GetParamFormat(.lMainsLineVoltage(b), fMainsLineVoltageFiltered(b), False) & " " & sParams(.lMainsLineVoltage(b)).sUnit
                    lblMainsVTVoltage(b).Text = Format((fVTPhaseFactor * (fMainsLineVoltageFiltered(b))), "0.00") & " V"

                    fMainsPhaseVoltageFiltered(b) = (fMainsPhaseVoltageFiltered(b) * (wFilterConst - 1) + sParams(.lMainsPhaseVoltage(b)).fValue) / wFilterConst

                    lblMainsPhaseVoltage(b).Text = GetParamFormat(.lMainsPhaseVoltage(b), fMainsPhaseVoltageFiltered(b), False) & " " & sParams(.lMainsPhaseVoltage(b)).sUnit
                    lblMainsVTPhaseVoltage(b).Text = Format((fVTPhaseFactor * (fMainsPhaseVoltageFiltered(b))), "0.00") & " V"

                    ' Line currents are shown unfiltered, straight from sParams.
                    lblLineCurrent(b).Text = GetParamFormat(.lCurrent(b), sParams(.lCurrent(b)).fValue, False) & " " & sParams(.lCurrent(b)).sUnit
                    ' CT current = fCTPhaseFactor * phase current / reference current. Example:
                    ' factor 0.05, current 80 and reference 1 give 4.000 A.
                    lblCTCurrent(b).Text = Format((fCTPhaseFactor * sParams(.lCurrent(b)).fValue / sParams(.lCurrentRef).fValue), "0.000") & " A"
                    lblCosPhi(b).Text = GetParamFormat(.lCosPhi(b), sParams(.lCosPhi(b)).fValue, False)
                    lblSinPhi(b).Text = GetParamFormat(.lSinPhi(b), sParams(.lSinPhi(b)).fValue, False)
                    lblVAR(b).Text = GetParamFormat(.lPowerReactive(b), sParams(.lPowerReactive(b)).fValue, False)

                    ' A breaker state of exactly 1 locks the mains adjust box for this phase; any
                    ' other value unlocks it, and the check is repeated on every tick.
                    If sParams(.lBreakerState).fValue = 1 Then
                        txtMainsAdjustFactor(b).Enabled = False
                    Else
                        txtMainsAdjustFactor(b).Enabled = True
                    End If

                Next

            End With

            ' Closes the cycle opened by StartSet on the same set number.
            ReadSet(wVCPAdjustSetNumber)

        Else
            ' Clearing the flag keeps the online branch from running until the flag is set True
            ' again.
            bVCPSetReady = False

            ' Die Eingabe ist erlaubt, weil keine Kommunikation zum NWGErr vorhanden ist
            txtMainsAdjustFactor(0).Enabled = True
            txtMainsAdjustFactor(1).Enabled = True
            txtMainsAdjustFactor(2).Enabled = True

        End If


    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry means the first keystroke replaces the value instead of
    ''' appending to it.
    ''' </summary>
    Private Sub txtGenAdjustFactor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtGenAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        txtGenAdjustFactor(Index).SelectionStart = 0
        txtGenAdjustFactor(Index).SelectionLength = Len(txtGenAdjustFactor(Index).Text)
    End Sub


    ''' <summary>
    ''' Up or Down steps the generator adjust value for the phase of the box that raised the event
    ''' and commits it at once.
    ''' </summary>
    Private Sub txtGenAdjustFactor_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        Dim Index As Short = txtGenAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))

        If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Or (eventArgs.KeyCode = Keys.Down) Then
            ' The step is the value GetValueStep returns for this key event divided by the
            ' parameter's fNk. Example: if it returns 1 and fNk is 100, a text of 1.00 becomes
            ' 1.01. The sum is reformatted with GetParamFormat so the box keeps the parameter's
            ' usual format.
            txtGenAdjustFactor(Index).Text = GetParamFormat(sIndex.lGenVoltageAdjust(Index), TextToDouble(txtGenAdjustFactor(Index).Text) + GetValueStep(eventArgs, False) / sParams(sIndex.lGenVoltageAdjust(Index)).fNk, False)
            ' Passing an Enter character runs the same commit path as pressing Enter, so a stepped
            ' value is applied without a separate keystroke.
            Call txtGenAdjustFactor_KeyPress(txtGenAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box commits through the Enter path, so a value typed without pressing Enter is
    ''' still applied.
    ''' </summary>
    Private Sub txtGenAdjustFactor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtGenAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        Call txtGenAdjustFactor_KeyPress(txtGenAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))

    End Sub

    ''' <summary>
    ''' Same select-all on entry as the generator boxes, for the mains adjust boxes.
    ''' </summary>
    Private Sub txtMainsAdjustFactor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMainsAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        txtMainsAdjustFactor(Index).SelectionStart = 0
        txtMainsAdjustFactor(Index).SelectionLength = Len(txtMainsAdjustFactor(Index).Text)
    End Sub


    ''' <summary>
    ''' Same Up/Down stepping as the generator boxes, but using the lMainsVoltageAdjust parameter of
    ''' this phase for format and fNk.
    ''' </summary>
    Private Sub txtMainsAdjustFactor_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        Dim Index As Short = txtMainsAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))

        If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Or (eventArgs.KeyCode = Keys.Down) Then
            txtMainsAdjustFactor(Index).Text = GetParamFormat(sIndex.lMainsVoltageAdjust(Index), TextToDouble(txtMainsAdjustFactor(Index).Text) + GetValueStep(eventArgs, False) / sParams(sIndex.lMainsVoltageAdjust(Index)).fNk, False)
            Call txtMainsAdjustFactor_KeyPress(txtMainsAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))
        End If

    End Sub

    ''' <summary>
    ''' Commits the mains value on focus loss through the Enter path. While the timer has the box
    ''' disabled because the breaker state is 1, the user cannot focus it.
    ''' </summary>
    Private Sub txtMainsAdjustFactor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMainsAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        Call txtMainsAdjustFactor_KeyPress(txtMainsAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))

    End Sub

    ''' <summary>
    ''' Same select-all on entry for the current adjust boxes.
    ''' </summary>
    Private Sub txtCurrentAdjustFactor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtCurrentAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        txtCurrentAdjustFactor(Index).SelectionStart = 0
        txtCurrentAdjustFactor(Index).SelectionLength = Len(txtCurrentAdjustFactor(Index).Text)
    End Sub


    ''' <summary>
    ''' Same Up/Down stepping, using the lCurrentAdjust parameter of this phase for format and fNk.
    ''' </summary>
    Private Sub txtCurrentAdjustFactor_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        Dim Index As Short = txtCurrentAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))

        If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Or (eventArgs.KeyCode = Keys.Down) Then
            txtCurrentAdjustFactor(Index).Text = GetParamFormat(sIndex.lCurrentAdjust(Index), TextToDouble(txtCurrentAdjustFactor(Index).Text) + GetValueStep(eventArgs, False) / sParams(sIndex.lCurrentAdjust(Index)).fNk, False)
            Call txtCurrentAdjustFactor_KeyPress(txtCurrentAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))
        End If

    End Sub

    ''' <summary>
    ''' Commits the current adjust value on focus loss by sending Enter to the KeyPress handler.
    ''' </summary>
    Private Sub txtCurrentAdjustFactor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtCurrentAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        Call txtCurrentAdjustFactor_KeyPress(txtCurrentAdjustFactor(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Enter)))

    End Sub

End Class
#End Region
