' Handles the per-field editing on a hardware identification form. It checks the serial number
' range, normalizes MAC addresses, splits scanned barcodes into the PPS and board boxes, and maps
' between the PPS boxes and an LMB ident number in both directions. SetAdjustmentPossibilities
' shows the one frame that fits the hardware, grows the form and moves the buttons down by that
' frame's height, then sets its options from bits of the first config value. Each Leave handler
' replays its box's Return-key path, so a value is committed whether the user presses Return or
' tabs away. The txtPPS boxes are shared state: barcode and ident input write them, and
' SetDC10Bits, SetSMCBits and PPSToLMBIdentNumber read them.
Option Strict Off
Option Explicit On

Imports HWCommon
Imports DCSCommon
Imports DCSSharedConst

Partial Friend Class frmHardwareIdentification
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Values outside 0..65535 (or rejected by CheckValue) are not kept; the box falls back to
	''' strLastValue.
	''' </summary>
	Private Sub txtSerialNumber_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtSerialNumber.Leave
		Dim oTxtSerial As TextBox = txtSerialNumber
		If Not CheckValue(oTxtSerial, 0, 65535) Then
			txtSerialNumber.Text = strLastValue
		End If
	End Sub
	
	''' <summary>
	''' BeginInvoke queues the select-all to run after the Enter event has returned, so the
	''' selection is applied once focus handling has finished.
	''' </summary>
	Private Sub txtMacAddress_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = txtMacAddress.GetIndex(eventSender)
		Me.BeginInvoke(New Action(Sub() SelectAllText(txtMacAddress(Index))))

	End Sub
	
	''' <summary>
	''' On Return, a six-group dash-separated address is rebuilt as uppercase two-digit hex groups
	''' and stored in sMacAddress(Index); other keys pass through untouched. Any exception is shown
	''' in a message box, not rethrown.
	''' </summary>
	Private Sub txtMacAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		
		Try
			
			Dim KeyCode As Short = Asc(eventArgs.KeyChar)
			Dim Index As Short = txtMacAddress.GetIndex(eventSender)
			
			If KeyCode = System.Windows.Forms.Keys.Return Then ' Return wurde gedrückt
				
				KeyCode = 0
				
				Dim vGroups As Object
				vGroups = Split(txtMacAddress(Index).Text, "-")
				
				Dim sHexGroups(5) As String
				
				' Only exactly six groups are accepted. Otherwise sMacAddress(Index) keeps its old
				' value, and the assignment below puts that old address back into the box,
				' discarding the edit.
				If UBound(vGroups) = 5 Then
					
					' Wenn PROFIMA Adresse eingeben wurde
					If Not ((vGroups(0) = eNorrolixMacAdress1) And (vGroups(1) = eNorrolixMacAdress2) And (vGroups(2) = eNorrolixMacAdress3)) Then
						' The first three groups are compared as text with the eNorrolixMacAdress
						' constants; if any of them differs, all three are overwritten and the
						' status label reports the prefix that was forced.
						vGroups(0) = eNorrolixMacAdress1
						vGroups(1) = eNorrolixMacAdress2
						vGroups(2) = eNorrolixMacAdress3
						lblStatus.Text = Replace(sLanguage(1249), "xxx", "34-9D-90")
					End If
					
					' Each group is read as hex, reprinted and padded with "00" so that at least
					' two digits exist. For example "a" gives 10, then "A", then "00A"; "1ff"
					' gives 511, then "001FF".
					sHexGroups(0) = "00" & Hex(Val("&H" & vGroups(0)))
					sHexGroups(1) = "00" & Hex(Val("&H" & vGroups(1)))
					sHexGroups(2) = "00" & Hex(Val("&H" & vGroups(2)))
					sHexGroups(3) = "00" & Hex(Val("&H" & vGroups(3)))
					sHexGroups(4) = "00" & Hex(Val("&H" & vGroups(4)))
					sHexGroups(5) = "00" & Hex(Val("&H" & vGroups(5)))
					
					' Keeping the last two characters of each padded group yields exactly two
					' digits, so "00A" becomes "0A" and "001FF" becomes "FF".
					sMacAddress(Index) = UCase(sHexGroups(0).Substring(sHexGroups(0).Length - 2, 2) & "-" & sHexGroups(1).Substring(sHexGroups(1).Length - 2, 2) & "-" & sHexGroups(2).Substring(sHexGroups(2).Length - 2, 2) & "-" & sHexGroups(3).Substring(sHexGroups(3).Length - 2, 2) & "-" & sHexGroups(4).Substring(sHexGroups(4).Length - 2, 2) & "-" & sHexGroups(5).Substring(sHexGroups(5).Length - 2, 2))
					
				End If
				
				txtMacAddress(Index).Text = sMacAddress(Index)
				
				txtMacAddress(Index).SelectionStart = 0
				txtMacAddress(Index).SelectionLength = Len(txtMacAddress(Index).Text)
				
			End If
			
		Catch ex As Exception
			
			MsgBox(ex.ToString)
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Leaving the box commits the text exactly as if Return had been pressed.
	''' </summary>
	Private Sub txtMacAddress_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		txtMacAddress_KeyPress(eventSender, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Return)))	
		
	End Sub
	
	''' <summary>
	''' Shows at most one platform frame and presets its options from bits of lValueList(0). The
	''' hardware type 2101 test comes first, so it wins over any platform match. bSMCInit ends up
	''' True only when the SMC branch runs.
	''' </summary>
	Private Sub SetAdjustmentPossibilities()
		
		' Wenn Schluerversuch, dann nicht initialisieren
		bSMCInit = False
		
		' Var Versorgungsebene vorhanden?
		If sGovernor.bCommOnBoard Then
			' Beinhaltet Hw-ConfigDesk einen entspr. Datenpunkt ?
			fraDisplayLevel.Visible = True
			' The display level is shown only when sGovernor.bCommOnBoard is set, and it reads the
			' same first config value that the bit tests below use.
			txtDisplayLevel.Text = sHWIdent.sHWConfigResList.lValueList(0).ToString
		Else
			fraDisplayLevel.Visible = False
		End If
		
		' All frames are hidden first, so a frame left visible from an earlier call cannot stay on
		' screen with the wrong one.
		fraHW_MVC01_3G.Visible = False
		fraHW2101.Visible = False
		fraHWDC12.Visible = False
		fraHWDC11.Visible = False
		fraHWDC10.Visible = False
		fraHWDC10_4Q.Visible = False
		fraSMC.Visible = False
		
		If sVersion.lHardwareTyp = 2101 Then ' EAmVShort
			
			fraHW2101.Visible = True
			
			' Wenn BIT gesetzt, dann Beschleunigung
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 15) <> 0 Then
				optStage(1).Checked = True
			Else
				optStage(0).Checked = True
			End If
			
		ElseIf sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Then 
			
			fraHW_MVC01_3G.Visible = True
			
			' Wenn BIT gesetzt, dann Beschleunigung
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 15) <> 0 Then
				optAmpVolt(1).Checked = True
			Else
				optAmpVolt(0).Checked = True
			End If

			Dim diff As Integer
			
			' This branch grows the form by the frame height alone and moves the frame directly
			' below the first MAC box. The other branches add a fixed 5 or 7 and leave the frame
			' where it is.
			diff = fraHW_MVC01_3G.Height
			
			fraHW_MVC01_3G.Top = txtMacAddress(0).Top + txtMacAddress(0).Height
			
			Me.Height = Me.Height + diff
			
			fraButtons.Top = fraButtons.Top + diff
			ssSerie.Height = ssSerie.Height + diff
      
		ElseIf (sProperties.eHwPlatform = ePlatformTypes.eDC12) Or (sProperties.eHwPlatform = ePlatformTypes.eSTG_3) Then 
			
			fraHWDC12.Visible = True
			
			Me.Height = Me.Height + fraHWDC12.Height + 5
			
			fraButtons.Top = fraButtons.Top + fraHWDC12.Height + 5

			' DC12 and STG_3 share one frame, and both select optFeedbackDC12(1) when bit 0 is
			' set.
			If sProperties.eHwPlatform = ePlatformTypes.eDC12 Then
				' Wenn BIT gesetzt, dann Beschleunigung
				If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 0) = 0 Then
					optFeedbackDC12(0).Checked = True
				Else
					optFeedbackDC12(1).Checked = True
				End If
			ElseIf sProperties.eHwPlatform = ePlatformTypes.eSTG_3 Then
				' Wenn BIT gesetzt, dann BB
				If (sHWIdent.sHWConfigResList.lValueList(0) And 1) = 1 Then
					optFeedbackDC12(1).Checked = True
				Else
					optFeedbackDC12(0).Checked = True
				End If
			End If
			
		ElseIf sProperties.eHwPlatform = ePlatformTypes.eDC11_integriert Then 
			
			fraHWDC11.Visible = True
			
			Me.Height = Me.Height + fraHWDC11.Height + 7
			
			fraButtons.Top = fraButtons.Top + fraHWDC11.Height + 7
			
			' Wenn BIT gesetzt, dann Beschleunigung
			If (sHWIdent.sHWConfigResList.lValueList(0) And 1) = 1 Then
				optFeedback(0).Checked = True
			Else
				optFeedback(1).Checked = True
			End If
			
			' Wenn BIT gesetzt, dann wird Winkelencoderfeedback ausgewertet
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2) = 2 Then chkFeedback.CheckState = System.Windows.Forms.CheckState.Checked
			
			' Wenn BIT gesetzt, dann wird elysion Winkelencoderfeedback ausgewertet
			If (sHWIdent.sHWConfigResList.lValueList(0) And 4) = 4 Then chkFeedbackElysion.CheckState = System.Windows.Forms.CheckState.Checked
			
			' Wenn BIT gesetzt, dann Booster (mit 30 V)
			If (sHWIdent.sHWConfigResList.lValueList(0) And 8) = 8 Then
				optAmplifier(0).Checked = True
			Else
				optAmplifier(1).Checked = True
			End If
      
		ElseIf sProperties.eHwPlatform = ePlatformTypes.eDC10 Then 
			
			fraHWDC10.Visible = True
      
			Me.Height = Me.Height + fraHWDC10.Height + 7
      
			fraButtons.Top = fraButtons.Top + fraHWDC10.Height + 7
      
			' Wenn BIT gesetzt, dann Beschleunigung
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2) = 2 Then
				chkActuatorAvailable.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				chkActuatorAvailable.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			SetDC10Bits()

		ElseIf sProperties.eHwPlatform = ePlatformTypes.eDC10_4Q Then
			
			fraHWDC10_4Q.Visible = True
			
			Me.Height = Me.Height + fraHWDC10_4Q.Height + 7
			
			fraButtons.Top = fraButtons.Top + fraHWDC10_4Q.Height + 7

			' Bits 0 and 1 select index 0 when set, while bit 2 selects index 1 when set.
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 0) = 2 ^ 0 Then
				optAIOrCAN(0).Checked = True
			Else
				optAIOrCAN(1).Checked = True
			End If
        
			If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 1) = 2 ^ 1 Then
				optPU1_HallOrInductive(0).Checked = True
			Else
				optPU1_HallOrInductive(1).Checked = True
			End If

			If (sHWIdent.sHWConfigResList.lValueList(0) And 2 ^ 2) = 2 ^ 2 Then
				optFB_DigitalOrAnalog(1).Checked = True
			Else
				optFB_DigitalOrAnalog(0).Checked = True
			End If

			' 8 Linien SMC
		ElseIf (sProperties.eHwPlatform = ePlatformTypes.eSMC) Or (sProperties.eHwPlatform = ePlatformTypes.eE_LES_SMC) Or (sProperties.eHwPlatform = ePlatformTypes.eGMA_SMC) Then 
			
			' Three SMC platform variants share one frame; SetSMCBits fills its labels from the
			' PPS number.
			bSMCInit = True
			
			fraSMC.Visible = True
			
			Me.Height = Me.Height + fraSMC.Height + 7
			
			fraButtons.Top = fraButtons.Top + fraSMC.Height + 7
			
			SetSMCBits()
			
		End If
		
		' The LMB ident box is shown only for hardware types 2301 and 2302 with ident support.
		' This visibility also decides whether barcode input overwrites the PPS boxes and whether
		' the PPS/ident mapping runs.
		If sHWIdent.bLMBIdentAvailable And ((sVersion.lHardwareTyp = 2301) Or (sVersion.lHardwareTyp = 2302)) Then
			lblLMBIdentNumber.Visible = True
			txtLMBIdentNumber.Visible = True
		Else
			lblLMBIdentNumber.Visible = False
			txtLMBIdentNumber.Visible = False
		End If


	End Sub
	
	
	Private Sub txtBarcode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarcode.Enter
		Me.BeginInvoke(New Action(Sub() SelectAllText(txtBarcode)))
	End Sub

	''' <summary>
	''' On Return, the barcode text is split by its length into the PPS and board boxes. Lengths 21
	''' and 14 are fixed layouts; other lengths are read only for eSTG_EC_8_100 codes of at least 26
	''' characters.
	''' </summary>
	Private Sub txtBarcode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
		
		Dim KeyCode As Short = Asc(eventArgs.KeyChar)
		Dim sPPSPart As String
		Dim sBoardPart As String
		
		If KeyCode = System.Windows.Forms.Keys.Return Then ' Return wurde gedrückt
			
			KeyCode = 0
			
			sPPSPart = ""
			sBoardPart = ""
			
			Select Case txtBarcode.Text.Length
				
				' Length 21 layout: the first ten characters are the PPS digits, the character at
				' offset 10 is the version, and the last ten are the board digits. PPS
				' "3200012009" splits 3/2/3/2 into "320", "00", "120", "09".
				Case 21 ' Typ 3 des Barcode
					
					' Extrahierung der Produktabfolgenummer
					sPPSPart = LeftString(txtBarcode.Text, 10) ' ganz links
					' Extrahierung der Leiterkarteninformationen
					sBoardPart = RightString(txtBarcode.Text, 10) ' ganz rechts
					
					Dim tempDouble As Double
					
					' Both parts must parse as numbers, and with And both parses always run. If
					' either fails, the barcode is cleared and no boxes change.
					If Double.TryParse(sPPSPart, tempDouble) And Double.TryParse(sBoardPart, tempDouble) Then
						
						' Die Extrahierung ist korrekt, falls nur Zahlen
						
						If Not txtLMBIdentNumber.Visible Then
							txtPPS(0).Text = MidString(sPPSPart, 0, 3)
							txtPPS(1).Text = MidString(sPPSPart, 3, 2)
							txtPPS(2).Text = MidString(sPPSPart, 5, 3)
							txtPPS(3).Text = MidString(sPPSPart, 8, 2)
							txtPPS(4).Text = MidString(txtBarcode.Text, 10, 1)
						End If
						
						txtBoard(0).Text = MidString(sBoardPart, 0, 2)
						txtBoard(1).Text = MidString(sBoardPart, 2, 2)
						' Board part "ABCDEFGHIJ" gives "AB", "CD" and "0FGHIJ"; the character at
						' offset 4 is skipped.
						txtBoard(2).Text = "0" & MidString(sBoardPart, 5, 5)
						
						PPSToLMBIdentNumber()
						
					Else
						
						txtBarcode.Text = ""
						
					End If
					
				' Length 14 layout: five PPS digits, the version at offset 5, and eight board
				' digits. The manufacturer and designation fields are fixed to "320" and "00".
				Case 14 ' Typ 1 des Barcode
					
					' Extrahierung der Produktabfolgenummer
					sPPSPart = LeftString(txtBarcode.Text, 5) ' ganz links
					' Extrahierung der Leiterkarteninformationen
					sBoardPart = RightString(txtBarcode.Text, 8) ' ganz rechts
					
					Dim tempDouble As Double
					
					If Double.TryParse(sPPSPart, tempDouble) And Double.TryParse(sBoardPart, tempDouble) Then
						
						' Die Extrahierung ist korrekt, falls nur Zahlen
						
						txtPPS(0).Text = "320"
						txtPPS(1).Text = "00"
						txtPPS(2).Text = MidString(sPPSPart, 0, 3)
						txtPPS(3).Text = MidString(sPPSPart, 3, 2)
						txtPPS(4).Text = MidString(txtBarcode.Text, 5, 1)
						
						txtBoard(0).Text = MidString(sBoardPart, 0, 2)
						txtBoard(1).Text = MidString(sBoardPart, 2, 2)
						' Board part "ABCDEFGH" gives "AB", "CD" and "000FGH", again skipping
						' offset 4.
						txtBoard(2).Text = "000" & MidString(sBoardPart, 5, 3)
						
					Else
						
						txtBarcode.Text = ""
						
					End If
					
				Case Else ' neuer Barcode für ED-Karten, ab 12.2009
					
					' Bsp. 320-00-120-09-1 06/15338467
					
					' Ziel:
					' 320 = Hersteller
					' 00 = Bezeichner
					' 120 = PPS-Nummer
					' 09 = PPS-Serie
					' 1 = Versionsstand
					' 06 = Baujahr
					' 15338467 = Seriennummer
					
					' Splitten entlang des Leerzeichens
					If txtBarcode.Text.Length >= 26 Then
						If sProperties.eHwPlatform = ePlatformTypes.eSTG_EC_8_100 Then

							' The code is split on spaces: the first token gives the
							' dash-separated PPS fields, the second the board version, and the
							' third is split on "/" for the serial part. Without a third token the
							' slash split yields fewer than two parts, and no box is filled.
							Dim sarr() As String = Split(txtBarcode.Text, " ")
							' Splitten an den Bindestrichen vor dem Leerzeichen
							Dim parr() As String = Split(sarr(0), "-")
							' Splitten am Schrägstrich nach dem Leerzeichen
							Dim darr() As String = Split(If(sarr.Length > 2, sarr(2), ""), "/")
							If parr.Length >= 4 AndAlso darr.Length >= 2 Then

							' PPS-Nr.
							txtPPS(0).Text = parr(0)
							txtPPS(1).Text = parr(1)
							txtPPS(2).Text = parr(2)
							txtPPS(3).Text = parr(3)
							' A missing fifth dash field defaults the version to "0".
							If parr.Count > 4 Then
								txtPPS(4).Text = parr(4)
							Else
								txtPPS(4).Text = "0"
							End If


							' Board-Version
							txtBoard(0).Text = MidString(sarr(1), 0, 2)
							txtBoard(1).Text = MidString(sarr(1), 2, 2)

							' Baujahr-Woche + BG-Nummer
							' nachgestellten 0 immer füllen
							' alle vorderen Werte aus dem gescanntem Code übernehmen
							txtBoard(2).Text = RightString("000000" & darr(1), 6)
							End If

							' This branch always clears the barcode, even after a successful
							' parse; the 21 and 14 layouts keep the text when they succeed.
							txtBarcode.Text = ""

						Else
							txtBarcode.Text = ""
						End If

					Else
						
						txtBarcode.Text = ""
						
					End If
					
			End Select
			
			txtBarcode.SelectAll()
			
			' The PPS boxes may have changed, so the DC10 identity flags are recomputed.
			If sProperties.eHwPlatform = ePlatformTypes.eDC10 Then
				SetDC10Bits()
			End If
		End If
		
		' For Return, KeyCode is now 0, so the key is replaced by Chr(0) and marked handled; the
		' text box then does not process it.
		eventArgs.KeyChar = Chr(KeyCode)
		If KeyCode = 0 Then eventArgs.Handled = True
		
	End Sub
	
	Private Sub txtBarcode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarcode.Leave
		
		txtBarcode_KeyPress(txtBarcode, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Return)))
		
	End Sub
	
	''' <summary>
	''' Clicking goes through the Enter path, so every click selects the whole ident number.
	''' </summary>
	Private Sub txtLMBIdentNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLMBIdentNumber.Click
		
		txtLMBIdentNumber_Enter(eventSender, eventArgs)
		
	End Sub
	
	Private Sub txtLMBIdentNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLMBIdentNumber.Enter
		
		Me.BeginInvoke(New Action(Sub() SelectAllText(txtLMBIdentNumber)))

	End Sub
	
	''' <summary>
	''' On Return, parses the ident as an unsigned 32-bit value, stores it as a signed 32-bit bit
	''' pattern, rewrites the box in unsigned form and derives the PPS boxes from it.
	''' </summary>
	Private Sub txtLMBIdentNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLMBIdentNumber.KeyPress

		Dim KeyCode As Short = Asc(eventArgs.KeyChar)
		
		Dim dbValue As Double
		
		If KeyCode = System.Windows.Forms.Keys.Return Then ' Return wurde gedrückt
			
			KeyCode = 0
			
			dbValue = TextToDouble(txtLMBIdentNumber.Text)
			
			' Values outside 0..4294967295 (&HFFFFFFFFL is a Long, not -1) are ignored, so the
			' stored ident stays as it was and the box is reset to it below. Fractional input is
			' rounded by Convert.ToInt32.
			If (dbValue >= 0) And (dbValue <= &HFFFFFFFFL) Then
				' Values from 2^31 upward are mapped to the negative pattern with the same bits.
				' For example 3000000000 minus 2147483648 gives 852516352, and OR with
				' Int32.MinValue gives -1294967296.
				If (dbValue >= 2.147483648E+09) Then
					' >= 2147483648
					sHWIdent.llLMBIdentNumber = Convert.ToInt32(dbValue - 2.147483648E+09) Or Int32.MinValue
				Else
					sHWIdent.llLMBIdentNumber = Convert.ToInt32(dbValue)
				End If
			End If
			
			' This reverses the mapping for display: -1294967296 And Int32.MaxValue gives
			' 852516352, plus 2147483648 gives 3000000000.
			If sHWIdent.llLMBIdentNumber < 0 Then
				txtLMBIdentNumber.Text = (Convert.ToInt32(sHWIdent.llLMBIdentNumber And Int32.MaxValue) + 2.147483648E+09).ToString
			Else
				txtLMBIdentNumber.Text = sHWIdent.llLMBIdentNumber.ToString
			End If
			
			txtLMBIdentNumber.SelectAll()
			
			LMBIdentToPPSNumber()
			
		End If
		
		eventArgs.KeyChar = Chr(KeyCode)
		If KeyCode = 0 Then eventArgs.Handled = True
		
	End Sub
	
	Private Sub txtLMBIdentNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLMBIdentNumber.Leave
		
		txtLMBIdentNumber_KeyPress(txtLMBIdentNumber, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Return)))
		
	End Sub
	
	''' <summary>
	''' Sets the two SMC identity flags from the PPS variant and version, but only for PPS
	''' 300-00-170. Val reads non-numeric text as 0 instead of throwing. An unknown variant leaves
	''' bSetSMCBits False, which blanks the labels.
	''' </summary>
	Private Sub SetSMCBits()
		
		bSetSMCBits = False
		
		' Nur für den SMC
		If (Val(txtPPS(2).Text) = 170) And (Val(txtPPS(1).Text) = 0) And (Val(txtPPS(0).Text) = 300) Then
			
			bSetSMCBits = True
			
			' Variant 3 accepts any version; variants 4, 5 and 7 require version "0", and variant
			' 9 accepts "0" or "a". For example, 300-00-170-05-0 sets both flags True.
			If Val(txtPPS(3).Text) = 3 Then
				
				bHWIdentSMC(1) = False
				bHWIdentSMC(0) = True
				
			ElseIf (Val(txtPPS(3).Text) = 4) And (txtPPS(4).Text = "0") Then 
				
				bHWIdentSMC(1) = False
				bHWIdentSMC(0) = False
				
			ElseIf (Val(txtPPS(3).Text) = 5) And (txtPPS(4).Text = "0") Then 
				
				bHWIdentSMC(1) = True
				bHWIdentSMC(0) = True
				
			ElseIf (Val(txtPPS(3).Text) = 7) And (txtPPS(4).Text = "0") Then 
				
				bHWIdentSMC(1) = True
				bHWIdentSMC(0) = False
				
			ElseIf (Val(txtPPS(3).Text) = 9) And ((txtPPS(4).Text = "0") Or (txtPPS(4).Text = "a")) Then 
				
				bHWIdentSMC(1) = False
				bHWIdentSMC(0) = True
				
			Else
				
				bSetSMCBits = False
				
			End If
			
		End If
		
		SetSMCText()
		
	End Sub
	
	Private Sub SetSMCText()
		
		' Flag 1 drives the LED label and flag 0 the CAN label; each shows sLanguage(1345) when
		' True and sLanguage(1352) when False.
		If bSetSMCBits Then
			
			lblLEDsOnBoardSMC(1).Text = If(bHWIdentSMC(1), sLanguage(1345), sLanguage(1352))
			lblCANBusSMC(1).Text = If(bHWIdentSMC(0), sLanguage(1345), sLanguage(1352))
			
		Else
			
			lblLEDsOnBoardSMC(1).Text = ""
			lblCANBusSMC(1).Text = ""
			
		End If
		
	End Sub
	
	''' <summary>
	''' Derives the three DC10 identity flags from a 320-00 PPS number with number 220 or 221 and a
	''' variant from 1 to 5. Convert.ToInt32 throws on text that is not an integer, so the PPS boxes
	''' must hold digits when this runs. Other numbers leave bSetDC10Bits False and the flag array
	''' unchanged.
	''' </summary>
	Private Sub SetDC10Bits()
		
		bSetDC10Bits = False
		
		' Nur für den Kaü3
		If (Convert.ToInt32(txtPPS(0).Text) = 320) And (Convert.ToInt32(txtPPS(1).Text) = 0) Then
			
			If Convert.ToInt32(txtPPS(2).Text) = 220 Then ' mit Kaskade
				
				If (Convert.ToInt32(txtPPS(3).Text) >= 1) And (Convert.ToInt32(txtPPS(3).Text) <= 5) Then
					
					bSetDC10Bits = True
					
					bHWIdentDC10(0) = False ' immer die Kaskade
					
					' With 220, flag 1 is set for variants 1, 3 and 5, and flag 2 for variants 3
					' and 4; flag 0 is always False.
					If (Convert.ToInt32(txtPPS(3).Text) = 1) Or (Convert.ToInt32(txtPPS(3).Text) = 3) Or (Convert.ToInt32(txtPPS(3).Text) = 5) Then ' mit Ventilen und ent. mit Versorgungsüberwachung
						bHWIdentDC10(1) = True
					Else
						bHWIdentDC10(1) = False
					End If
					
					If (Convert.ToInt32(txtPPS(3).Text) = 3) Or (Convert.ToInt32(txtPPS(3).Text) = 4) Then ' mit Drossel ...
						bHWIdentDC10(2) = True
						
					Else
						bHWIdentDC10(2) = False
					End If
					
				End If
				
			ElseIf Convert.ToInt32(txtPPS(2).Text) = 221 Then  ' ohne Kaskade
				
				If (Convert.ToInt32(txtPPS(3).Text) >= 1) And (Convert.ToInt32(txtPPS(3).Text) <= 5) Then
					
					bSetDC10Bits = True
					
					bHWIdentDC10(0) = True ' KEINE Kaskade
					
					' With 221, flag 0 is always True. Flag 1 is set for variant 2, variant 4, or
					' variant 1 with version "d"; flag 2 is set for variants 4 and 5.
					If ((Convert.ToInt32(txtPPS(3).Text) = 1) And (txtPPS(4).Text = "d")) Or (Convert.ToInt32(txtPPS(3).Text) = 2) Or (Convert.ToInt32(txtPPS(3).Text) = 4) Then ' mit Ventilen und ent. mit Versorgungsüberwachung
						bHWIdentDC10(1) = True
					Else
						bHWIdentDC10(1) = False
					End If
					
					If (Convert.ToInt32(txtPPS(3).Text) = 4) Or (Convert.ToInt32(txtPPS(3).Text) = 5) Then ' mit Drossel ...
						bHWIdentDC10(2) = True
						
					Else
						bHWIdentDC10(2) = False
					End If
					
				End If
				
			End If
			
		End If
		
		SetDC10Text()
		
	End Sub
	
	
	
	''' <summary>
	''' Fills the ident box from a 620-00-164 PPS number only while that box is visible. Each
	''' variant and version pair maps to one fixed ident string, the pairs do not overlap, and an
	''' unlisted pair leaves the box unchanged.
	''' </summary>
	Private Sub PPSToLMBIdentNumber() ' Magdeburg alt
		
		If txtLMBIdentNumber.Visible Then
		
			' Nur für LMB
			If (Convert.ToInt32(txtPPS(0).Text) = 620) And (Convert.ToInt32(txtPPS(1).Text) = 0) And (Convert.ToInt32(txtPPS(2).Text) = 164) Then
				
				If (Convert.ToInt32(txtPPS(3).Text) = 1) And (txtPPS(4).Text = "c") Then txtLMBIdentNumber.Text = "11006801"
				If (Convert.ToInt32(txtPPS(3).Text) = 3) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11082028"
				If (Convert.ToInt32(txtPPS(3).Text) = 10) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11082754"
				If (Convert.ToInt32(txtPPS(3).Text) = 5) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11170242"
				
				' 1-EC ... : Ident-Nummern identisch wie 1 Verstärker, da PPS-Nummer identisch,
				'            nur: Softwareversionsangabe eine andere
				If (Convert.ToInt32(txtPPS(3).Text) = 12) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11082026"
				If (Convert.ToInt32(txtPPS(3).Text) = 4) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11082752"
				If (Convert.ToInt32(txtPPS(3).Text) = 13) And (txtPPS(4).Text = "0") Then txtLMBIdentNumber.Text = "11170253"
				
			End If
			
		End If
		
	End Sub
	
	''' <summary>
	''' The inverse table of PPSToLMBIdentNumber, matched on the exact ident text. It writes
	''' zero-padded variants such as "01", which PPSToLMBIdentNumber reads back as 1, so a round
	''' trip gives the same ident. An unknown ident leaves the PPS boxes untouched.
	''' </summary>
	Private Sub LMBIdentToPPSNumber() ' Magdeburg alt
		
		If txtLMBIdentNumber.Visible Then
			Dim value As String = txtLMBIdentNumber.Text
			Select Case value
				Case "11006801"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "01"
					txtPPS(4).Text = "c"
				Case "11082028"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "03"
					txtPPS(4).Text = "0"
				Case "11082754"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "10"
					txtPPS(4).Text = "0"
				Case "11170242"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "05"
					txtPPS(4).Text = "0"
				Case "11082026"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "12"
					txtPPS(4).Text = "0"
				Case "11082752"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "04"
					txtPPS(4).Text = "0"
				Case "11170253"
					txtPPS(0).Text = "620"
					txtPPS(1).Text = "00"
					txtPPS(2).Text = "164"
					txtPPS(3).Text = "13"
					txtPPS(4).Text = "0"
			End Select
		End If
	End Sub
	
End Class
