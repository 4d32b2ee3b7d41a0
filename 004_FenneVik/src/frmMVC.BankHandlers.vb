' Handles the cylinder checkboxes and buttons of two cylinder banks on frmMVC: checkbox states
' become cylinder bitmasks sent with SetValue, and button clicks call SetCorrection for the chosen
' cylinder. The mask handlers share the bank sizes wCylinderBankA/B, the per-cylinder position
' tables sCylParamsBankA/B and the sGovernor mode flags. They send nothing while bGetMask is set,
' so masks being loaded into the boxes are not sent back. ConnectionStatusChange reloads masks and
' corrections when the link or the parameters change, and SetLanguageText sets fonts and captions
' from sLanguage before resizing the form.
Option Strict Off
Option Explicit On

Imports FenneVik.Kommunikation
Imports FenneVik.Definitionen

Partial Friend Class frmMVC
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents txtPeriodCorrX As FenneVik.TextBoxArray
	Friend WithEvents txtPeriodCorrY As FenneVik.TextBoxArray
	Friend WithEvents txtPeriodCorrZ As FenneVik.TextBoxArray
	Friend WithEvents fraCorr As System.Windows.Forms.GroupBox
	Friend WithEvents ChrtBankA As C1.Win.C1Chart.C1Chart
	Public WithEvents _chkBankA_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_0 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdBankA_9 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_8 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_7 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_6 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_5 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_4 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_3 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_2 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_1 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_0 As System.Windows.Forms.Button
	Public WithEvents _chkBankA_8 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_9 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_7 As System.Windows.Forms.CheckBox
	Friend WithEvents ChrtBankB As C1.Win.C1Chart.C1Chart
	Friend WithEvents fracmdA As System.Windows.Forms.Panel
	Friend WithEvents fracmdB As System.Windows.Forms.Panel
	Public WithEvents _chkBankA_11 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankA_10 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdBankA_11 As System.Windows.Forms.Button
	Public WithEvents _cmdBankA_10 As System.Windows.Forms.Button
	Public WithEvents _cmdBankB_11 As System.Windows.Forms.Button
	Public WithEvents _cmdBankB_10 As System.Windows.Forms.Button
	Public WithEvents _chkBankB_11 As System.Windows.Forms.CheckBox
	Public WithEvents _chkBankB_10 As System.Windows.Forms.CheckBox
	Friend WithEvents STooltip As C1.Win.C1SuperTooltip.C1SuperTooltip
	Friend WithEvents TmrTooltip As System.Windows.Forms.Timer
	Public WithEvents _chkMask_0 As System.Windows.Forms.CheckBox
	''' <summary>
	''' Index 0 is the mask box for Bank A and index 1 is captioned for CoAmp; CylMaskShow reads
	''' index 0 and index wMaskBIndex to show or hide the per-cylinder boxes.
	''' </summary>
	Friend WithEvents chkMask As CheckBoxArray
#End Region

    ''' <summary>
    ''' Builds the mask for the bank position of the changed Bank A box. Each checked box sets bit
    ''' wCylPosNr, so with two checked boxes at positions 0 and 2 the mask is 1 + 4 = 5.
    ''' </summary>
    Private Sub chkBankA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBankA.CheckStateChanged
        Dim Index As Short = chkBankA.GetIndex(eventSender)
        Dim wBankedCyls As Short
        Dim dMask, dMaskLast As Integer
        Dim dMaskCyl17To20 As Integer

        ' Leaves while masks are being read into the boxes, so that setting CheckState in code is
        ' not written back as a user change.
        If bGetMask Then Exit Sub

        ' Only Bank A boxes at the same wBankPosNr as the changed box count here; boxes of the
        ' other position add nothing.
        For wBankedCyls = 0 To wCylinderBankA - 1
            If chkBankA(wBankedCyls).CheckState <> 0 Then
                If sCylParamsBankA(Index).wBankPosNr = sCylParamsBankA(wBankedCyls).wBankPosNr Then
                    dMask = dMask + 2 ^ (sCylParamsBankA(wBankedCyls).wCylPosNr)
                End If
            End If
        Next
        ' With bi-amping on, or Bank B inactive, Bank B boxes are never added here.
        If bBankBActive And (sGovernor.bBiAmping = False) Then
            ' In firing-order mode, Bank B boxes are numbered after Bank A. With 10 Bank A
            ' cylinders, Bank B box 8 sets bit 18, which is 262144.
            If sGovernor.bFiringOrderCommand Then
                For wBankedCyls = 0 To wCylinderBankB - 1
                    If chkBankB(wBankedCyls).CheckState <> 0 Then
                        dMask = dMask + 2 ^ (wBankedCyls + wCylinderBankA)
                    End If
                Next wBankedCyls

                ' Masks above 16 cylinders are split: Int(dMask / 65536) holds bits 16 and up, so
                ' bit 18 gives 4 for lMaskCyl17to20. The rest of dMask then goes out as the bank
                ' mask.
                If wCylinderAll > 16 Then
                    dMaskCyl17To20 = Int(dMask / 65536)
                    SetValue(Definitionen.sMVCNumber.lMaskCyl17to20, dMaskCyl17To20, Me.Handle.ToInt32)
                End If

            Else
                ' Without firing-order mode, Bank B boxes join the mask only when they share the
                ' changed box's bank position, and each sets bit wCylPosNr.
                For wBankedCyls = 0 To wCylinderBankB - 1
                    If chkBankB(wBankedCyls).CheckState <> 0 Then
                        If sCylParamsBankA(Index).wBankPosNr = sCylParamsBankB(wBankedCyls).wBankPosNr Then
                            dMask = dMask + 2 ^ sCylParamsBankB(wBankedCyls).wCylPosNr
                        End If
                    End If
                Next
            End If
        End If

        'Calculate new value for lMaskBankA and send it to Governor 
        dMaskLast = dMask - dMaskCyl17To20 * 65536
        ' dMaskLast strips the part already sent as lMaskCyl17to20; when that part was not
        ' computed it is 0 and dMaskLast equals dMask. Position 0 writes lMaskBankA and any other
        ' position writes lMaskBankB.
        If sCylParamsBankA(Index).wBankPosNr = 0 Then
            SetValue(Definitionen.sMVCNumber.lMaskBankA, dMaskLast, Me.Handle.ToInt32)
        Else
            SetValue(Definitionen.sMVCNumber.lMaskBankB, dMaskLast, Me.Handle.ToInt32)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Bank A handler for Bank B boxes, but only once bFormIsLoaded is set, so checkbox
    ''' events raised while the form loads are ignored.
    ''' </summary>
    Private Sub chkBankB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBankB.CheckStateChanged
        Dim Index, j As Short
        Dim dMask, dMaskLast As Integer
        Dim dMaskCyl17To20 As Integer

        If bFormIsLoaded Then
            Index = chkBankB.GetIndex(eventSender)

            If bGetMask Then Exit Sub '// do not remove the masking when paramlock limits are read 

            ' Firing-order mode without bi-amping uses flat numbering: Bank A box j is bit j and
            ' Bank B box j is bit j + wCylinderBankA. Here the low part always goes to lMaskBankA.
            If (sGovernor.bFiringOrderCommand) And (sGovernor.bBiAmping = False) Then
                For j = 0 To wCylinderBankA - 1
                    If chkBankA(j).CheckState <> 0 Then
                        dMask = dMask + 2 ^ j
                    End If
                Next
                For j = 0 To wCylinderBankB - 1
                    If chkBankB(j).CheckState <> 0 Then
                        dMask = dMask + 2 ^ (j + wCylinderBankA)
                    End If
                Next
                ' Same split as in the Bank A handler: bits 16 and up become lMaskCyl17to20, and
                ' only the low part is kept for lMaskBankA.
                If wCylinderAll > 16 Then
                    'Calculate new value for lMaskCyl17to20 and send it to Governor 
                    dMaskCyl17To20 = Int(dMask / 65536)
                    SetValue(Definitionen.sMVCNumber.lMaskCyl17to20, dMaskCyl17To20, Me.Handle.ToInt32)
                End If
                'Calculate new value for lMaskBankA and send it to Governor 
                dMaskLast = dMask - dMaskCyl17To20 * 65536
                SetValue(Definitionen.sMVCNumber.lMaskBankA, dMaskLast, Me.Handle.ToInt32)

            Else
                ' Otherwise boxes of both banks that share the changed box's wBankPosNr set bit
                ' wCylPosNr. This mask is sent whole, with no lMaskCyl17to20 split.
                For j = 0 To wCylinderBankB - 1
                    If chkBankB(j).CheckState <> 0 Then
                        If sCylParamsBankB(Index).wBankPosNr = sCylParamsBankB(j).wBankPosNr Then
                            dMask = dMask + 2 ^ sCylParamsBankB(j).wCylPosNr
                        End If
                    End If
                Next
                For j = 0 To wCylinderBankA - 1
                    If chkBankA(j).CheckState <> 0 Then
                        If sCylParamsBankB(Index).wBankPosNr = sCylParamsBankA(j).wBankPosNr Then
                            dMask = dMask + 2 ^ sCylParamsBankA(j).wCylPosNr
                        End If
                    End If
                Next
                ' The bank position of the changed Bank B box picks the target: 0 writes
                ' lMaskBankA, anything else writes lMaskBankB.
                If sCylParamsBankB(Index).wBankPosNr = 0 Then
                    SetValue(Definitionen.sMVCNumber.lMaskBankA, dMask, Me.Handle.ToInt32)
                Else
                    SetValue(Definitionen.sMVCNumber.lMaskBankB, dMask, Me.Handle.ToInt32)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the per-cylinder mask boxes only while their mask box is fully checked; a CheckState
    ''' of 2 (indeterminate) hides them like 0.
    ''' </summary>
    Private Sub CylMaskShow()
        Dim j As Short

        For j = 0 To wCylinderBankA - 1
            If chkMask(0).CheckState = 1 Then
                chkBankA(j).Visible = True
            Else
                chkBankA(j).Visible = False
            End If
        Next

        ' The Bank B boxes change only when Bank B is active; otherwise they keep their
        ' visibility.
        If bBankBActive Then
            For j = 0 To wCylinderBankB - 1
                If chkMask(wMaskBIndex).CheckState = 1 Then
                    chkBankB(j).Visible = True
                Else
                    chkBankB(j).Visible = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' A Bank A button always selects Bank A, and its index goes to SetCorrection as the cylinder
    ''' number.
    ''' </summary>
    Private Sub cmdBankA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBankA.Click
        Dim wIndexA As Short = cmdBankA.GetIndex(eventSender)

        Me.bSelectBankBOrA = False
        SetCorrection((wIndexA))

    End Sub

    ''' <summary>
    ''' Focusing a button acts as a click, so keyboard moves select cylinders too.
    ''' </summary>
    Private Sub cmdBankA_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBankA.Enter
        Dim wIndexA As Short = cmdBankA.GetIndex(eventSender)

        ' Buttons at or beyond the configured Bank A count (the arrays reach index 11) do nothing
        ' on focus.
        If wIndexA >= wCylinderBankA Then Exit Sub
        cmdBankA_Click(cmdBankA(wIndexA), New System.EventArgs())
    End Sub

    ''' <summary>
    ''' The index passed to SetCorrection depends on the mode.
    ''' </summary>
    Private Sub cmdBankB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBankB.Click
        Dim wIndexB As Short = cmdBankB.GetIndex(eventSender)

        ' In cylinder or amp-bank mode Bank B continues Bank A's numbering: with 8 Bank A
        ' cylinders, button 2 selects cylinder 10. Otherwise bSelectBankBOrA marks Bank B and the
        ' button index is used as is.
        If bCylModeOrAmpBankMode = True Then
            Me.bSelectBankBOrA = False
            SetCorrection((wIndexB + wCylinderBankA))
        Else
            Me.bSelectBankBOrA = True
            SetCorrection((wIndexB))
        End If
    End Sub

    Private Sub cmdBankB_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBankB.Enter
        Dim wIndexB As Short = cmdBankB.GetIndex(eventSender)

        ' Buttons beyond the configured Bank B count do nothing on focus.
        If wIndexB >= wCylinderBankB Then Exit Sub

        cmdBankB_Click(cmdBankB(wIndexB), New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Key presses on the form go to the shared GlobalKeyHandler.
    ''' </summary>
    Private Sub frmMVC_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    '
    '********************************************************************************
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        '********************************************************************************
        '*** Communication Status control
        '********************************************************************************
        Select Case eStatus
            ' Going offline disables Start/Stop and repaints the valves; statuses with no Case are
            ' ignored.
            Case eCommStatus.eChangeToOffline
                cmdStartStop.Enabled = False

                PaintValves()
            ' Coming online reads the mask, reapplies the selected cylinder's correction and
            ' enables Start/Stop, then MakeMVCSet sends the mask. CheckMVC runs first, and only in
            ' firing-order mode.
            Case eCommStatus.eChangeToOnline
                If sGovernor.bFiringOrderCommand Then
                    CheckMVC()
                End If
                GetMask()
                SetCorrection(wSelectedCylNo)
                cmdStartStop.Enabled = True
                MakeMVCSet() 'send mask 
            Case eCommStatus.eChangeParDef
                Me.Close()
            ' Bootloader mode closes the form; otherwise the MVC state is checked again.
            Case eCommStatus.eVersionChange
                If sProperties.bBootloader Then
                    Me.Close()
                Else
                    CheckMVC()
                End If
            ' Acts only when bVersionChange is set and then clears it, so one version change
            ' reloads once. The direct tmrMVC_Tick call refreshes the display without waiting for
            ' the timer.
            Case eCommStatus.eVersionChangeParamsLoaded
                If (bVersionChange = True) Then
                    GetMask()
                    SetCorrection(wSelectedCylNo)
                    tmrMVC_Tick(tmrMVC, New System.EventArgs())
                    bVersionChange = False
                End If
            ' Parameter changes run the same reload as a version change, with CheckMVC first, but
            ' no flag is needed.
            Case eCommStatus.eParamsChanged
                CheckMVC()
                GetMask()
                SetCorrection(wSelectedCylNo)
                tmrMVC_Tick(tmrMVC, New System.EventArgs())
            Case eCommStatus.eParamAccessChange
                CheckAccess()

        End Select

    End Sub

    ''' <summary>
    ''' Any exception stops the remaining caption steps and is shown in a message box.
    ''' </summary>
    Public Sub SetLanguageText()

        Try
            '********************************************************************************'
            ' Set all Fonts, all Forms and Children
            MainModule.SetFormFont(Me, "")              '
            '********************************************************************************'

            Dim eFontStyle As System.Drawing.FontStyle
            Dim ffont As System.Drawing.Font
            Dim i As Short

            ' The value fonts keep the form's italic, underline and strikeout settings with the
            ' first style flag forced on, and use the desktop character set.
            eFontStyle = FenneVik.AS_module.GetFontStyle(True, Me.Font.Italic, Me.Font.Underline, Me.Font.Strikeout)
            ffont = New System.Drawing.Font(Me.Font.Name, Me.Font.SizeInPoints, eFontStyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)

            panFuelValue.Font = ffont
            panSpeedValue.Font = ffont
            panDeliveryBeginValue.Font = ffont
            panDeliveryPeriodValue.Font = ffont

            Me.Text = sLanguage(350)
            ' In cylinder or amp-bank mode both bank frames are left without captions.
            If bCylModeOrAmpBankMode = True Then
                fraBankA.Text = "" : fraBankB.Text = ""
            Else
                fraBankA.Text = sLanguage(351)
                fraBankB.Text = sLanguage(352)
            End If


            ' The limits frame gets a CoAmp suffix only when bi-amping is on and the selected
            ' cylinder is past Bank A.
            If (sGovernor.bBiAmping = True) And (wSelectedCylNo >= wCylinderBankA) Then
                fraBorders.Text = sLanguage(250) + " (CoAmp)"
            Else
                fraBorders.Text = sLanguage(250)
            End If

            lblMin.Text = sLanguage(369)
            lblMax.Text = sLanguage(370)
            fraCorr.Text = sLanguage(1111) '"Correctur"
            fraBeginCorr.Text = sLanguage(353)
            fraPeriodCorr.Text = sLanguage(354)
            cmdStartStop.Text = sLanguage(14)
            cmdClose.Text = sLanguage(168)
            chkMask(0).Text = sLanguage(873) 'Zylindermaske 
            chkMask(1).Text = sLanguage(873) & " (CoAmp)" 'Zylindermaske BankB
            'Bank A
            For i = 0 To 11
                ' All 12 buttons of each bank get captions whatever the configured cylinder
                ' counts.
                cmdBankA(i).Text = sLanguage(626) + " " + CStr(i + 1)
                If bBankBActive Then
                    ' Bank B captions are set only when Bank B is active.
                    If (bCylModeOrAmpBankMode = True) Then
                        If (sGovernor.bBiAmping = True) Then
                            cmdBankB(i).Text = sLanguage(626) + " CoAmp" + CStr(i + 1)
                        Else
                            ' Continues Bank A's numbering: with 8 Bank A cylinders, Bank B button
                            ' 0 reads 9.
                            cmdBankB(i).Text = sLanguage(626) + " " + CStr(wCylinderBankA + i + 1)
                        End If
                    Else
                        ' Outside cylinder or amp-bank mode, Bank B numbering starts again at 1.
                        cmdBankB(i).Text = sLanguage(626) + " " + CStr(i + 1)
                    End If
                End If
            Next
            ' Fills slots 0 to 6 of sInjectDescription from the language table.
            sInjectDescription(0) = sLanguage(641) 'Beschleunigung
            sInjectDescription(1) = sLanguage(642) 'Verzögerung
            sInjectDescription(2) = sLanguage(640) 'Startmenge
            sInjectDescription(3) = sLanguage(643) 'Teillast
            sInjectDescription(4) = sLanguage(644) 'Volllast
            sInjectDescription(5) = sLanguage(1169) '"n0"
            sInjectDescription(6) = sLanguage(1170) '"p0"

            ' Resizes after the captions, so the layout uses the new texts.
            ResizeForm()

            ' InitMVC runs only while bMVCActive is set.
            If (bMVCActive = True) Then
                'only do language dependent stuff when MVC is selected by user
                InitMVC()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub
End Class
