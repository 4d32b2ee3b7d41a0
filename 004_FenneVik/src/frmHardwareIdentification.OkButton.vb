' Handles the hardware identification form. The OK handler checks each input box, builds a
' temporary copy of the shared sHWIdent record, and packs platform-specific options into bits of
' the first hardware config word. It then sends the values through a chain of Comm calls, where
' each call runs only while the previous one returned 0. The shared record is replaced only when
' every call succeeds. The Enter, KeyDown and Leave handlers share strLastValue: Enter saves the
' box's text, and Leave puts it back when CheckValue fails.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class frmHardwareIdentification
  Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Events"

  Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

    Dim nIndex As Integer
    Dim nErrCode As Integer
    Dim sHWIdentTemp As HWIdentStruct
    Dim sMacParts As Object

    ' init
    sHWIdentTemp = New HWIdentStruct
    sHWIdentTemp.Initialize()

    ' work with a temp copy to allow cancel
    sHWIdentTemp = sHWIdent
    ' Both arrays are replaced by copies, so the element writes below land in new arrays and leave
    ' the arrays sHWIdent held untouched.
    sHWIdentTemp.lSerialPart = sHWIdent.lSerialPart.Clone()
    sHWIdentTemp.sHWConfigResList.lValueList = sHWIdent.sHWConfigResList.lValueList.Clone()

    ' Every failed check leaves the handler at once, so nothing is sent and the form stays open.
    If Not CheckValue(txtSerialDate.Item(0), 0, 99) Then
      Exit Sub
    End If

    If Not CheckValue(txtSerialDate.Item(1), 1, 12) Then
      Exit Sub
    End If

    ' with checked inputs now in position - first two digits in box 1, second two digits in box 2
    sHWIdentTemp.lSerialDateYearMonth = Convert.ToInt32(txtSerialDate(0).Text) * 100 + Convert.ToInt32(txtSerialDate(1).Text)

    ' serial number
    If Not CheckValue(txtSerialNumber, 0, 65535) Then
      Exit Sub
    End If
    sHWIdentTemp.lSerialNumber = Convert.ToInt32(txtSerialNumber.Text)

    ' PPS number
    If Not CheckValue(txtPPS.Item(0), 0, 999) Then
      Exit Sub
    End If

    If Not CheckValue(txtPPS.Item(1), 0, 99) Then
      Exit Sub
    End If

    If Not CheckValue(txtPPS.Item(2), 0, 999) Then
      Exit Sub
    End If

    ' The fourth PPS part accepts two forms: up to two digits limited to 0..99, or a longer entry
    ' limited to 0..9999.
    If txtPPS.Item(3).Text.Length <= 2 Then
      If Not CheckValue(txtPPS.Item(3), 0, 99) Then
        Exit Sub
      End If
    Else
      If Not CheckValue(txtPPS.Item(3), 0, 9999) Then
        Exit Sub
      End If
    End If

    ' An empty fifth PPS box shows status text built from language entries 692 and 582 plus the
    ' PPS label, and keeps focus on that box.
    If txtPPS.Item(4).Text = "" Then
      lblStatus.Text = sLanguage(692) & " " & lblPPSNumber.Text & ": " & sLanguage(582)
      txtPPS.Item(4).Focus()
      Exit Sub
    End If

    ' And binds tighter than Or, so the text is rejected when it sorts outside "0".."9" and before
    ' "A", or when its uppercase form sorts after "Z". A single digit or letter passes, and this
    ' rejection shows no status text.
    If (txtPPS.Item(4).Text < "0" Or txtPPS.Item(4).Text > "9") And txtPPS.Item(4).Text.ToUpper() < "A" Or txtPPS.Item(4).Text.ToUpper() > "Z" Then
      txtPPS.Item(4).Focus()
      Exit Sub
    End If

    For nIndex = 0 To 3
      sHWIdentTemp.lSerialPart(nIndex) = Convert.ToInt32(txtPPS.Item(nIndex).Text)
    Next

    ' Adding 10000 to a short entry keeps "05" (10005) apart from "0005" (5), though both parse to
    ' 5.
    If txtPPS.Item(3).Text.Length <= 2 Then
      sHWIdentTemp.lSerialPart(3) = sHWIdentTemp.lSerialPart(3) + 10000
    End If

    ' Part E-type serial
    sHWIdentTemp.lSerialPart(4) = Asc(txtPPS.Item(4).Text)

    ' board number
    If Not CheckValue(txtBoard.Item(0), 0, 99) Then
      Exit Sub
    End If

    ' The week is checked against 0..53 here, while the box's own KeyDown and Leave handlers use
    ' 1..53.
    If Not CheckValue(txtBoard.Item(1), 0, 53) Then
      Exit Sub
    End If

    ' 524287 is 2^19 - 1, the largest value that fits in 19 bits.
    If Not CheckValue(txtBoard.Item(2), 0, 524287) Then
      Exit Sub
    End If

    ' with checked inputs now in position - JJWW, WW= 01...53
    sHWIdentTemp.lBoardDateYear = Convert.ToInt32(txtBoard.Item(0).Text)
    sHWIdentTemp.lBoardDateWeek = Convert.ToInt32(txtBoard.Item(1).Text)
    sHWIdentTemp.lBoardNumber = Convert.ToInt32(txtBoard.Item(2).Text)

    ' initialize hardware config
    For nIndex = 0 To 7
      ' All eight config words start at zero, so the bits in word 0 come only from the branches
      ' below.
      sHWIdentTemp.sHWConfigResList.lValueList(nIndex) = 0
    Next

    ' With comm on board, word 0 holds the display level (1..6) as a plain number. The platform
    ' branches further down can still set or clear bits in that same word.
    If sGovernor.bCommOnBoard Then
      If Not CheckValue(txtDisplayLevel, 1, 6) Then
        Exit Sub
      End If
      ' display level
      sHWIdentTemp.sHWConfigResList.lValueList(0) = Convert.ToInt32(txtDisplayLevel.Text)

    Else
      If sVersion.lHardwareTyp = 2101 Then
        ' 110V ?
        If optStage(1).Checked = True Then
          ' 2^15 is a Double (32768), so CInt turns it into an Integer before the Or sets bit 15.
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or _
                                                        CInt(2 ^ 15)
        Else
          ' &HFFFF& - 2^15 = 32767 (&H7FFF). This clears bit 15 and keeps bits 0..14.
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And _
                                                        CInt(&HFFFF& - 2 ^ 15)
        End If
      End If
      'MVC-Voltage 110V? Bit15 is used again
      If sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Then
        ' 110V ?
        If optAmpVolt(1).Checked = True Then
          ' Bit 15 is set the same way as for hardware type 2101, here without CInt; Option Strict
          ' Off allows the implicit conversion.
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or (2 ^ 15)
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And (&HFFFF& - 2 ^ 15)
        End If
      End If
    End If

    ' Only one of these platform branches runs, so each platform writes its own meaning into the
    ' low bits of word 0.
    If sProperties.eHwPlatform = ePlatformTypes.eDC12 Or sProperties.eHwPlatform = ePlatformTypes.eSTG_3 Then
      If sProperties.eHwPlatform = ePlatformTypes.eDC12 Then
        ' Feedback
        If optFeedbackDC12(0).Checked = True Then
          ' &HFFFE& is a Long mask that clears bit 0 and any bits above 15.
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFE& ' b0 = 0
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1& ' b0 = 1
        End If

      ElseIf sProperties.eHwPlatform = ePlatformTypes.eSTG_3 Then
        ' STG_3 checks the second feedback option, while DC12 checks the first, so the two
        ' platforms read the same radio pair from opposite ends.
        If optFeedbackDC12(1).Checked = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1          ' b0 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFE ' b0 = 0
        End If
      End If

    ElseIf sProperties.eHWPlatform = ePlatformTypes.eDC11_integriert Then
      ' Feedback
      If optFeedback(0).Checked = True Then
        ' Here the first feedback option sets b0 = 1, the reverse of the DC12 mapping.
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1 ' b0 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFE ' b0 = 0
      End If

      If chkFeedback.CheckState = CheckState.Checked Then
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H2           ' b1 = 1 (piston position)
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFD   ' b1 = 0 (piston position)
      End If

      If chkFeedbackElysion.CheckState = CheckState.Checked Then
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H4           ' b2 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFB   ' b2 = 0
      End If

      ' Amplifier
      If optAmplifier(0).Checked = True Then
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H8 ' b3 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFF7 ' b3 = 0
      End If

    ElseIf sProperties.eHwPlatform = ePlatformTypes.eDC10 Then

      ' The DC10 bits come from the bHWIdentDC10 flags only when bSetDC10Bits is True. Otherwise
      ' language entry 1342 is shown and nothing is sent.
      If bSetDC10Bits = True Then

        ' Feedback
        If bHWIdentDC10(0) = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1 ' b0 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFE ' b0 = 0
        End If

        ' actuator available
        If chkActuatorAvailable.CheckState = CheckState.Checked Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H2    ' b1 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFD ' b1 = 0
        End If

        ' burst detection available
        If bHWIdentDC10(1) = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H4 ' b2 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFB ' b2 = 0
        End If

        ' digital output available
        If bHWIdentDC10(2) = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H8 ' b3 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFF7 ' b3 = 0
        End If

      Else
        ' The form stays open, so the user can correct the input and press OK again.
        NORROLIXMsgBox(sLanguage(1342), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text, -1)
        Exit Sub
      End If

    ElseIf sProperties.eHwPlatform = ePlatformTypes.eDC10_4Q Then
      ' Feedback
      If optAIOrCAN(0).Checked = True Then
        ' Mixed literal suffixes (& and L) both give Long masks, so the results match the other
        ' branches.
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1& ' b0 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFEL ' b0 = 0
      End If

      If optPU1_HallOrInductive(0).Checked = True Then
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H2& ' b1 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFDL ' b1 = 0
      End If

      If optFB_DigitalOrAnalog(1).Checked = True Then
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H4& ' b2 = 1
      Else
        sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFBL ' b2 = 0
      End If

    ElseIf bSMCInit = True Then

      ' SMC follows the same pattern as DC10: the bits are written only when bSetSMCBits is True,
      ' otherwise message 1342 is shown and the handler exits.
      If bSetSMCBits = True Then

        ' Feedback
        If bHWIdentSMC(0) = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H1& ' b0 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFE& ' b0 = 0
        End If

        ' Redundant system
        If bHWIdentSMC(1) = True Then
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) Or &H2& ' b1 = 1
        Else
          sHWIdentTemp.sHWConfigResList.lValueList(0) = sHWIdentTemp.sHWConfigResList.lValueList(0) And &HFFFD& ' b1 = 0
        End If

      Else
        NORROLIXMsgBox(sLanguage(1342), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text, -1)
        Exit Sub
      End If

    End If

    ' StageID
    sHWIdentTemp.llLMBIdentNumber = Convert.ToInt32(txtLMBIdentNumber.Text)

    ' MAC address
    If sHWIdentTemp.bMacAdressAvailable = True Then
      ' The 2-D array is copied before it is filled, so the rows written here don't alter the
      ' array in sHWIdent.
      sHWIdentTemp.bMacAddress = sHWIdent.bMacAddress.Clone()
      For nIndex = 0 To UBound(sMacAddress)
        sMacParts = Split(sMacAddress(nIndex), "-")
        For i As Short = 0 To 5
          ' Each dash-separated part is read as hex, e.g. "1B" becomes Val("&H1B") = 27. Each row
          ' of sMacAddress fills one row of six bytes.
          sHWIdentTemp.bMacAddress(nIndex, i) = CByte(Val("&H" & sMacParts(i)))
        Next
      Next
    End If

    ' The steps form a chain: the first nonzero code skips all later sends, including the final
    ' page save.
    nErrCode = CommInitializeEEPROM()

    If nErrCode = 0 Then
      nErrCode = Kommunikation.CommSendNORROLIXSerialNoDate(sHWIdentTemp.lSerialNumber, sHWIdentTemp.lSerialDateYearMonth)
    End If

    If nErrCode = 0 Then
      nErrCode = CommSendHZMPPSNo(sHWIdentTemp.lSerialPart)
    End If

    If nErrCode = 0 Then
      nErrCode = CommSendCircuitBoardNo(sHWIdentTemp.lBoardDateYear, sHWIdentTemp.lBoardDateWeek, sHWIdentTemp.lBoardNumber)
    End If

    If nErrCode = 0 Then
      nErrCode = CommSendHardwareConfig(sHWIdentTemp.sHWConfigResList)
    End If

    ' The LMB ident number and the MAC address are sent only when they apply, so their steps may
    ' be skipped with nErrCode still 0.
    If nErrCode = 0 And txtLMBIdentNumber.Visible = True Then
      nErrCode = CommSetLMBIdentNumber(sHWIdentTemp.llLMBIdentNumber)
    End If

    If nErrCode = 0 And sHWIdentTemp.bMacAdressAvailable = True Then
      nErrCode = CommSetMacAddress(sHWIdentTemp.bMacAddress)
    End If

    If nErrCode = 0 Then
      ' The page save comes last, after every value has been sent.
      nErrCode = CommSaveECUPage()
    End If

    ' This is called on both paths, with 0 on success or the first failing code.
    CommRCMessage(nErrCode)

    If nErrCode = 0 Then
      ' The shared record takes the temporary one only on full success. Because the form closes
      ' either way, a failed send throws the edits away.
      sHWIdent = sHWIdentTemp
    End If

    Me.Close()

  End Sub

  Private Sub frmHardwareIdentification_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles Me.FormClosed
    Const nTimeOut As Boolean = True

    ' On any close, OK or otherwise, CommChangeTimeOut is called with the constant True.
    CommChangeTimeOut(nTimeOut)
  End Sub

  Private Sub txtBoard_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    ' GetIndex picks which box of the control array raised the event, and that index chooses the
    ' limits.
    Dim Index As Short = txtBoard.GetIndex(eventSender)

    strLastValue = txtBoard(Index).Text
    ' BeginInvoke posts SelectAll to run after the focus event has finished. strLastValue holds
    ' the text that Leave restores.
    Me.BeginInvoke(New Action(Sub() txtBoard(Index).SelectAll()))
    lblStatus.Text = ""
  End Sub

  Private Sub txtBoard_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
    Dim Index As Short = txtBoard.GetIndex(eventSender)

    Select Case Index
      Case 0
        ' Each box gets the same range as its Leave check, plus a digit count of 2, 2 and 6.
        NumericKeyHandler(txtBoard(Index), eventArgs, 0, 99, 2)
      Case 1
        NumericKeyHandler(txtBoard(Index), eventArgs, 1, 53, 2)
      Case 2
        NumericKeyHandler(txtBoard(Index), eventArgs, 0, 524287, 6)
    End Select
  End Sub

  Private Sub txtBoard_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtBoard.GetIndex(eventSender)

    Select Case Index
      Case 0
        ' A value that fails its check is replaced by the text saved in strLastValue on Enter.
        If Not CheckValue(txtBoard(0), 0, 99) Then txtBoard(0).Text = strLastValue
      Case 1
        If Not CheckValue(txtBoard(1), 1, 53) Then txtBoard(1).Text = strLastValue
      Case 2
        If Not CheckValue(txtBoard(2), 0, 524287) Then txtBoard(2).Text = strLastValue
    End Select
  End Sub

  Private Sub txtDisplayLevel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDisplayLevel.Enter
    strLastValue = txtDisplayLevel.Text
    Me.BeginInvoke(New Action(Sub() SelectAllText(txtDisplayLevel)))
    lblStatus.Text = ""
  End Sub

  Private Sub txtDisplayLevel_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDisplayLevel.KeyDown
    ' Keys are limited to one digit 0..9, but Leave accepts only 1..6, and so does OK when comm is
    ' on board.
    NumericKeyHandler(txtDisplayLevel, eventArgs, 0, 9, 1)
  End Sub

  Private Sub txtDisplayLevel_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDisplayLevel.Leave
    ' An out-of-range display level falls back to the value saved on Enter.
    If Not CheckValue(txtDisplayLevel, 1, 6) Then txtDisplayLevel.Text = strLastValue
  End Sub

  Private Sub txtPPS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtPPS.GetIndex(eventSender)

    strLastValue = txtPPS(Index).Text
    Me.BeginInvoke(New Action(Sub() txtPPS(Index).SelectAll()))
    lblStatus.Text = ""

  End Sub

  Private Sub txtPPS_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
    Dim Index As Short = txtPPS.GetIndex(eventSender)

    Select Case Index
      Case 0
        NumericKeyHandler(txtPPS(Index), eventArgs, 0, 999, 3)
      Case 1
        NumericKeyHandler(txtPPS(Index), eventArgs, 0, 99, 2)
      Case 2
        NumericKeyHandler(txtPPS(Index), eventArgs, 0, 999, 3)
      Case 3
        ' The limits follow the box's current length, matching the two forms the OK handler
        ' accepts.
        If txtPPS.Item(Index).Text.Length <= 2 Then
          NumericKeyHandler(txtPPS(Index), eventArgs, 0, 99, 2)
        Else
          NumericKeyHandler(txtPPS(Index), eventArgs, 0, 9999, 4)
        End If
      Case 4
        ' The fifth PPS box takes a character rather than a number.
        AsciiKeyHandler(txtPPS(Index), eventArgs)
    End Select
  End Sub

  Private Sub txtPPS_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    Dim Index As Short = txtPPS.GetIndex(eventSender)

    ' Enter (code 13) is turned into 0 and marked handled, so no character reaches the box. Enter
    ' also reruns the DC10 or SMC bit setup and PPSToLMBIdentNumber.
    If KeyAscii = 13 Then
      KeyAscii = 0

      If sProperties.eHwPlatform = ePlatformTypes.eDC10 Then
        SetDC10Bits()
      ElseIf bSMCInit = True Then
        SetSMCBits()
      End If
      PPSToLMBIdentNumber()

    End If
    eventArgs.KeyChar = Chr(KeyAscii)
    If KeyAscii = 0 Then
      eventArgs.Handled = True
    End If
  End Sub

  Private Sub txtPPS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtPPS.GetIndex(eventSender)

    ' check correct PPS number
    Dim strPPSWaterMark As String = ""
    Select Case Index
      Case 0
        If Not CheckValue(txtPPS(0), 0, 999) Then txtPPS(0).Text = strLastValue
      Case 1
        If Not CheckValue(txtPPS(1), 0, 99) Then txtPPS(1).Text = strLastValue
      Case 2
        If Not CheckValue(txtPPS(2), 0, 999) Then txtPPS(2).Text = strLastValue
      Case 3
        If txtPPS.Item(Index).Text.Length <= 2 Then
          If Not CheckValue(txtPPS(3), 0, 99) Then txtPPS(3).Text = strLastValue
        Else
          If Not CheckValue(txtPPS(3), 0, 9999) Then txtPPS(3).Text = strLastValue
        End If
      Case 4
        If txtPPS.Item(Index).Text = "" Then
          lblStatus.Text = sLanguage(692) & " " & lblPPSNumber.Text & ": " & sLanguage(582)
          ' An empty box gets back its previous text when there was one; otherwise focus is
          ' returned to it.
          If strLastValue <> "" Then txtPPS(4).Text = strLastValue Else txtPPS(4).Focus()
        ElseIf (txtPPS.Item(Index).Text < "0" Or txtPPS.Item(Index).Text > "9") And txtPPS.Item(Index).Text.ToUpper() < "A" Or txtPPS.Item(Index).Text.ToUpper() > "Z" Then
          txtPPS(4).Text = strLastValue
        End If
    End Select

    ' Every PPS Leave, valid or not, refreshes the platform bits and the LMB ident number from the
    ' current boxes.
    If sProperties.eHwPlatform = ePlatformTypes.eDC10 Then
      SetDC10Bits()
    ElseIf bSMCInit = True Then
      SetSMCBits()
    End If
    PPSToLMBIdentNumber()

  End Sub

  Private Sub txtSerialDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtSerialDate.GetIndex(eventSender)

    strLastValue = txtSerialDate(Index).Text
    Me.BeginInvoke(New Action(Sub() txtSerialDate(Index).SelectAll()))
    lblStatus.Text = ""
  End Sub

  Private Sub txtSerialDate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
    Dim Index As Short = txtSerialDate.GetIndex(eventSender)

    ' Box 0 is the year (0..99, two digits), and box 1 is the month (1..12).
    If Index = 0 Then
      NumericKeyHandler(txtSerialDate(Index), eventArgs, 0, 99, 2)
    Else
      NumericKeyHandler(txtSerialDate(Index), eventArgs, 1, 12, 2)
    End If
  End Sub

  Private Sub txtSerialDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtSerialDate.GetIndex(eventSender)

    Select Case Index
      Case 0
        ' These ranges are the same ones the OK handler checks, so a value restored here will pass
        ' there.
        If Not CheckValue(txtSerialDate(0), 0, 99) Then txtSerialDate(0).Text = strLastValue
      Case 1
        If Not CheckValue(txtSerialDate(1), 1, 12) Then txtSerialDate(1).Text = strLastValue
    End Select
  End Sub

  Private Sub txtSerialNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Enter

    strLastValue = txtSerialNumber.Text
    Me.BeginInvoke(New Action(Sub() SelectAllText(txtSerialNumber)))
    lblStatus.Text = ""

  End Sub

  Private Sub txtSerialNumber_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSerialNumber.KeyDown
    ' The serial number allows up to five digits in 0..65535. The same range is checked again when
    ' OK is pressed.
    NumericKeyHandler(txtSerialNumber, eventArgs, 0, 65535, 5)
  End Sub
#End Region

End Class
