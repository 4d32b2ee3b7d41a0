' Loads and drives the hardware identification form. On load it gathers the numbered controls into
' control arrays, attaches per-box focus and key handlers, sets the captions and fills the boxes
' from the sHWIdent record. Two key helpers then handle editing: one steps a number within a range
' and the other steps a single character. CheckValue validates a box against a range and pads it.
' SetLanguageText picks captions by hardware platform and, for DC10, passes to SetDC10Text, whose
' output depends on bSetDC10Bits being set before it runs; the form closes itself on Cancel or on
' any connection status other than a parameter change.
Option Strict Off
Option Explicit On

Imports System.Management
Imports System.Threading
Imports ScintillaNET
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports C1.C1Zip
Partial Friend Class frmHardwareIdentification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All setup runs inside one Try, so any exception just shows its message. It also skips the
    ''' cursor reset and leaves bFormIsLoaded False, because that flag is set only as the last step.
    ''' </summary>
    Private Sub frmHardwareIdentification_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strSerialDateYearMonth As String = ""
        Dim strPPSSerialNumber As String = ""

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'create label array
            i = 0
            ' Each of these loops looks up controls named prefix_0, prefix_1 and so on, and
            ' registers each one with its control array at the same index. The scan stops at the
            ' first name GetControlByName does not find. A gap in the numbering therefore hides
            ' every later control from the array.
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblCANBus_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblCANBus.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblCANBusSMC_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblCANBusSMC.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop
            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblFeedbackDigOrAnl_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblFeedbackDigOrAnl.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblLEDsOnBoard_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblLEDsOnBoard.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop
            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblLEDsOnBoardSMC_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblLEDsOnBoardSMC.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblMinus_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblMinus.SetIndex(oLab, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            ' The radio button arrays are built the same way, stopping at the first missing index.
            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optAmpVolt_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optAmpVolt.SetIndex(oRBut, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optAmplifier_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optAmplifier.SetIndex(oRBut, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optFeedback_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optFeedback.SetIndex(oRBut, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optFeedbackDC12_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optFeedbackDC12.SetIndex(oRBut, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optStage_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optStage.SetIndex(oRBut, i)
                Else
                    Exit Do
                End If
                i = i + 1
            Loop


            ' Each text box that is found also gets an empty ContextMenu in place of the default
            ' edit menu. Its Enter, KeyDown and Leave handlers are attached here element by
            ' element, so only boxes found by this scan receive them.
            i = 0
            Do
                Dim oTxt As System.Windows.Forms.TextBox = Nothing
                oTxt = ReflectionInfo.GetControlByName("_txtBoard_" & i.ToString(), Me)
                If Not IsNothing(oTxt) Then
                    oTxt.ContextMenu = New System.Windows.Forms.ContextMenu
                    txtBoard.SetIndex(oTxt, i)
                    AddHandler oTxt.Enter, AddressOf txtBoard_Enter
                    AddHandler oTxt.KeyDown, AddressOf txtBoard_KeyDown
                    AddHandler oTxt.Leave, AddressOf txtBoard_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' PPS boxes also get a KeyPress handler besides the handlers the board boxes have.
            i = 0
            Do
                Dim oTxt As System.Windows.Forms.TextBox = Nothing
                oTxt = ReflectionInfo.GetControlByName("_txtPPS_" & i.ToString(), Me)
                If Not IsNothing(oTxt) Then
                    oTxt.ContextMenu = New System.Windows.Forms.ContextMenu
                    txtPPS.SetIndex(oTxt, i)
                    AddHandler oTxt.Enter, AddressOf txtPPS_Enter
                    AddHandler oTxt.KeyPress, AddressOf txtPPS_KeyPress
                    AddHandler oTxt.KeyDown, AddressOf txtPPS_KeyDown
                    AddHandler oTxt.Leave, AddressOf txtPPS_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                Dim oTxt As System.Windows.Forms.TextBox = Nothing
                oTxt = ReflectionInfo.GetControlByName("_txtSerialDate_" & i.ToString(), Me)
                If Not IsNothing(oTxt) Then
                    oTxt.ContextMenu = New System.Windows.Forms.ContextMenu
                    txtSerialDate.SetIndex(oTxt, i)
                    AddHandler oTxt.Enter, AddressOf txtSerialDate_Enter
                    AddHandler oTxt.KeyDown, AddressOf txtSerialDate_KeyDown
                    AddHandler oTxt.Leave, AddressOf txtSerialDate_Leave

                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' MAC address boxes get Enter, KeyPress and Leave handlers but no KeyDown handler.
            i = 0
            Do
                Dim oTxt As System.Windows.Forms.TextBox = Nothing
                oTxt = ReflectionInfo.GetControlByName("_txtMacAddress_" & i.ToString(), Me)
                If Not IsNothing(oTxt) Then
                    oTxt.ContextMenu = New System.Windows.Forms.ContextMenu
                    txtMacAddress.SetIndex(oTxt, i)
                    AddHandler oTxt.Enter, AddressOf txtMacAddress_Enter
                    AddHandler oTxt.KeyPress, AddressOf txtMacAddress_KeyPress
                    AddHandler oTxt.Leave, AddressOf txtMacAddress_Leave
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop


            ' The MAC labels are registered so that the fill step below can show each label
            ' together with its box.
            i = 0
            Do
                Dim oLab As System.Windows.Forms.Label = Nothing
                oLab = ReflectionInfo.GetControlByName("_lblMacAddress_" & i.ToString(), Me)
                If Not IsNothing(oLab) Then
                    lblMacAddress.SetIndex(oLab, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' The last three radio arrays are only registered; no handlers are attached to them
            ' here.
            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optPU1_HallOrInductive_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optPU1_HallOrInductive.SetIndex(oRBut, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optAIOrCAN_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optAIOrCAN.SetIndex(oRBut, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            i = 0
            Do
                Dim oRBut As System.Windows.Forms.RadioButton = Nothing
                oRBut = ReflectionInfo.GetControlByName("_optFB_DigitalOrAnalog_" & i.ToString(), Me)
                If Not IsNothing(oRBut) Then
                    optFB_DigitalOrAnalog.SetIndex(oRBut, i)
                    i = i + 1
                Else
                    Exit Do
                End If
            Loop

            ' bSetDC10Bits is cleared before SetLanguageText runs. SetDC10Text, which is reached
            ' from it on DC10 hardware, therefore blanks the DC10 value labels instead of reading
            ' bHWIdentDC10.
            bSetDC10Bits = False
            Kommunikation.CommChangeTimeOut(False)

            MainModule.SetWinStartPos(Me)

            SetLanguageText()

            With sHWIdent

                'Seriennummer
                strSerialDateYearMonth = StringFillUp(CStr(.lSerialDateYearMonth), "0", 4)
                ' The year-month value is padded to four characters with "0" and split two and two
                ' across the date boxes; for example, 1803 fills them with 18 and 03.
                txtSerialDate(0).Text = LeftString(strSerialDateYearMonth, 2)
                txtSerialDate(1).Text = RightString(strSerialDateYearMonth, 2)

                ' The serial number is padded with "0" to five characters.
                txtSerialNumber.Text = StringFillUp(CStr(.lSerialNumber).Trim, "0", 5)

                ' The first three PPS parts are padded with "0" to fixed widths of 3, 2 and 3
                ' characters.
                txtPPS(0).Text = StringFillUp(CStr(.lSerialPart(0)), "0", 3)
                txtPPS(1).Text = StringFillUp(CStr(.lSerialPart(1)), "0", 2)
                txtPPS(2).Text = StringFillUp(CStr(.lSerialPart(2)), "0", 3)
                ' A value of 10000 or more is shown with 10000 subtracted, in a two-character
                ' width. So 10003 is shown from 3 at width 2, while a stored 3 is shown at width
                ' 4.
                If .lSerialPart(3) < 10000 Then  ' bin mir nicht sicher ob das gekoppelt war lassen wir es mal noch drin 10000er
                    txtPPS(3).Text = StringFillUp(CStr(.lSerialPart(3)), "0", 4)
                Else
                    txtPPS(3).Text = StringFillUp(CStr(.lSerialPart(3) - 10000), "0", 2)
                End If

                ' The last PPS part is a character code, and Mod 128 keeps it in 0..127, so 193
                ' gives 65, the letter A. Only digits and letters are shown. The test uses the
                ' upper-case form, so lower-case letters also pass and are shown as stored. Any
                ' other character shows 0.
                strPPSSerialNumber = Convert.ToChar(.lSerialPart(4) Mod 128)
                If ((((strPPSSerialNumber.ToUpper >= "0") And (strPPSSerialNumber.ToUpper <= "9")) Or
                    ((strPPSSerialNumber.ToUpper >= "A") And (strPPSSerialNumber.ToUpper <= "Z")))) Then
                    txtPPS(4).Text = Convert.ToChar(.lSerialPart(4) Mod 128)
                Else
                    txtPPS(4).Text = "0"
                End If

                'Beschreibung
                Dim timer As String = String.Format("0", 2)

                ' The board year, week and number are padded with "0" to 2, 2 and 6 characters.
                txtBoard(0).Text = StringFillUp(CStr(.lBoardDateYear), "0", 2)
                txtBoard(1).Text = StringFillUp(CStr(.lBoardDateWeek), "0", 2)
                txtBoard(2).Text = StringFillUp(CStr(.lBoardNumber), "0", 6)

                ' A negative ident is shown as its unsigned 32-bit reading: the low 31 bits are
                ' kept and 2^31 is added. For example, -1 becomes 2147483647 + 2147483648 =
                ' 4294967295.
                If .llLMBIdentNumber < 0 Then
                    'Aus kompatibilitätsgrüden
                    'Aufgezwungen
                    'Fehlinterpretation der wirklichen Bedeutung
                    txtLMBIdentNumber.Text = (Convert.ToInt32(.llLMBIdentNumber And &H7FFFFFFF) + 2 ^ 31).ToString
                Else
                    txtLMBIdentNumber.Text = .llLMBIdentNumber.ToString
                End If

                ' Both MAC rows start hidden; only rows that exist in bMacAddress are made visible
                ' below.
                txtMacAddress(0).Visible = False
                txtMacAddress(1).Visible = False
                lblMacAddress(0).Visible = False
                lblMacAddress(1).Visible = False
                If (.bMacAdressAvailable = True) Then
                    ' sMacAddress gets one entry per row of the two-dimensional bMacAddress array.
                    ReDim sMacAddress(UBound(.bMacAddress, 1))
                    Dim buffer(6) As String
                    For i = 0 To UBound(.bMacAddress, 1)
                        txtMacAddress(i).Visible = True
                        lblMacAddress(i).Visible = True
                        ' Each byte is written in hex after "00", and the last two characters are
                        ' kept, which pads single digits. For example, 10 gives "00A" and then
                        ' "0A", while 255 gives "00FF" and then "FF".
                        buffer(0) = "00" & Hex(.bMacAddress(i, 0))
                        buffer(1) = "00" & Hex(.bMacAddress(i, 1))
                        buffer(2) = "00" & Hex(.bMacAddress(i, 2))
                        buffer(3) = "00" & Hex(.bMacAddress(i, 3))
                        buffer(4) = "00" & Hex(.bMacAddress(i, 4))
                        buffer(5) = "00" & Hex(.bMacAddress(i, 5))
                        sMacAddress(i) = UCase(buffer(0).Substring(buffer(0).Length - 2, 2) & "-" & buffer(1).Substring(buffer(1).Length - 2, 2) & "-" & buffer(2).Substring(buffer(2).Length - 2, 2) & "-" & buffer(3).Substring(buffer(3).Length - 2, 2) & "-" & buffer(4).Substring(buffer(4).Length - 2, 2) & "-" & buffer(5).Substring(buffer(5).Length - 2, 2))
                        txtMacAddress(i).Text = sMacAddress(i)
                    Next
                    ' The form grows by the row spacing times UBound, so one address adds nothing
                    ' and two addresses add one row. The button frame moves down and ssSerie
                    ' stretches by the same amount to keep the layout.
                    Dim lIncrease As Integer = UBound(.bMacAddress, 1) * (txtMacAddress(1).Top - txtMacAddress(0).Top)
                    Height = Height + lIncrease
                    fraButtons.Top = fraButtons.Top + lIncrease
                    ssSerie.Height = ssSerie.Height + lIncrease
                End If
            End With


            ' When the development flag in Definitionen is set, the hardware type is 6102 and the
            ' stored serial date is 5535, fixed sample values replace all the boxes filled above.
            ' The And operators evaluate all three tests.
            If Definitionen.bNORROLIXDevelopment And Kommunikation.sVersion.lHardwareTyp = 6102 And sHWIdent.lSerialDateYearMonth = 5535 Then
                txtSerialDate(0).Text = "18"
                txtSerialDate(1).Text = "03"
                txtSerialNumber.Text = "0"

                txtPPS(0).Text = "320"
                txtPPS(1).Text = "00"
                txtPPS(2).Text = "389"
                txtPPS(3).Text = "03"
                txtPPS(4).Text = "0"

                txtBoard(0).Text = "17"
                txtBoard(1).Text = "35"
                txtBoard(2).Text = "0"
            End If

            ' This runs only after every box holds its final value, including the override above.
            SetAdjustmentPossibilities()

            ' The single text boxes get the same empty menus that the load loops gave the array
            ' boxes.
            DisableTxtBoxMenu()

            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' This flag is reached only if every step above succeeded.
            bFormIsLoaded = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Gives the non-array text boxes an empty ContextMenu, so none of them shows the default edit
    ''' menu.
    ''' </summary>
    Private Sub DisableTxtBoxMenu()
        txtBarcode.ContextMenu = New System.Windows.Forms.ContextMenu
        txtDisplayLevel.ContextMenu = New System.Windows.Forms.ContextMenu
        txtLMBIdentNumber.ContextMenu = New System.Windows.Forms.ContextMenu
        txtSerialNumber.ContextMenu = New System.Windows.Forms.ContextMenu
    End Sub

    ''' <summary>
    ''' Steps a numeric box with the arrow keys within lMin..lMax, padded with "0" to wLen
    ''' characters. Up adds 100 with Ctrl, 10 with Shift and otherwise 1. Ctrl and Shift steps stop
    ''' at lMax, while a plain step past lMax wraps to lMin. With lMin 0, lMax 99 and text 95,
    ''' Ctrl+Up and Shift+Up give 99, Up gives 96, and Up on 99 gives 0 padded to width.
    ''' </summary>
    Private Sub NumericKeyHandler(ByRef oTextBox As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal lMin As Integer, ByVal lMax As Integer, ByVal wLen As Short)
        Dim i As Integer
        System.Windows.Forms.Application.DoEvents()
        With oTextBox
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Up
                    ' The parse only checks that the text is a whole number; the value itself comes
                    ' from Convert.ToInt32 on the next line. If it is not, the key is not
                    ' marked handled and the box is reset to lMin.
                    If Integer.TryParse(.Text, i) Then
                        i = Convert.ToInt32(.Text)
                        e.Handled = True
                        If e.Control = True Then
                            If i + 100 < lMax Then
                                .Text = StringFillUp(CStr(i + 100), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        ElseIf e.Shift = True Then
                            If i + 10 < lMax Then
                                .Text = StringFillUp(CStr(i + 10), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        Else
                            If i < lMax Then
                                .Text = StringFillUp(CStr(i + 1), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        End If
                    Else
                        .Text = StringFillUp(CStr(lMin), "0", wLen)
                    End If
                    ' Setting SelectionStart to wLen puts the caret after the last padded
                    ' character.
                    .SelectionStart = wLen
                Case System.Windows.Forms.Keys.Down
                    ' This mirrors Up. Ctrl and Shift stop at lMin, a plain Down wraps from lMin
                    ' to lMax, and any other text is set to lMax.
                    If Integer.TryParse(.Text, i) Then
                        i = Convert.ToInt32(.Text)
                        e.Handled = True
                        If e.Control = True Then
                            If i - 100 > lMin Then
                                .Text = StringFillUp(CStr(i - 100), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        ElseIf e.Shift = True Then
                            If i - 10 > lMin Then
                                .Text = StringFillUp(CStr(i - 10), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        Else
                            If i > lMin Then
                                .Text = StringFillUp(CStr(i - 1), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        End If
                    Else
                        .Text = StringFillUp(CStr(lMax), "0", wLen)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    SendKeys.Send("{END}")
                    .SelectionStart = wLen
                Case System.Windows.Forms.Keys.Escape
                    System.Windows.Forms.Application.DoEvents()
                    ' strLastValue is a form-level value that this method does not set, so Escape
                    ' restores whatever was last stored there and selects it.
                    .Text = strLastValue
                    .SelectAll()
                Case System.Windows.Forms.Keys.Enter
                    ' Enter is turned into Tab and Shift+Enter into Shift+Tab, which moves focus
                    ' to the next or previous control in tab order.
                    If e.Shift = True Then
                        System.Windows.Forms.SendKeys.Send("+{TAB}")
                    Else
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If
                    System.Windows.Forms.Application.DoEvents()
            End Select

        End With
    End Sub
    ''' <summary>
    ''' Steps a one-character box through digits and letters with the arrow keys. Down moves
    ''' forward: 0-8, A-Y and a-y advance by one code, and 9, Z, z or any other character becomes 0,
    ''' so digits cycle from 0 to 9 and back. Up moves backward: 1-9, B-Z and b-z go down one, and
    ''' 0, A, a or anything else becomes z. Only the first character is read.
    ''' </summary>
    Private Sub AsciiKeyHandler(ByRef oControl As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Dim ch As Byte
            With oControl
                Select Case e.KeyCode
                    Case System.Windows.Forms.Keys.Down
                        If .Text <> "" Then
                            ' Convert.ToByte throws for a character code above 255, and the Catch
                            ' then shows the exception text.
                            ch = Convert.ToByte(.Text.Chars(0))
                            If ch < 57 And ch >= 48 Then
                                .Text = Convert.ToChar(ch + 1)
                            ElseIf ch < 90 And ch >= 65 Then
                                .Text = Convert.ToChar(ch + 1)
                            ElseIf ch < 122 And ch >= 97 Then
                                .Text = Convert.ToChar(ch + 1)
                            Else
                                .Text = "0"
                            End If
                        Else
                            .Text = "0"
                        End If
                        .SelectionStart = 1
                    Case System.Windows.Forms.Keys.Up
                        If .Text <> "" Then
                            ch = Convert.ToByte(.Text.Chars(0))
                            If ch <= 57 And ch > 48 Then
                                .Text = Convert.ToChar(ch - 1)
                            ElseIf ch <= 90 And ch > 65 Then
                                .Text = Convert.ToChar(ch - 1)
                            ElseIf ch <= 122 And ch > 97 Then
                                .Text = Convert.ToChar(ch - 1)
                            Else
                                .Text = "z"
                            End If
                        Else
                            .Text = "z"
                        End If
                        .SelectionStart = 1
                    Case System.Windows.Forms.Keys.Escape
                        oControl.Text = strLastValue
                        .SelectionStart = 1
                        System.Windows.Forms.Application.DoEvents()
                    Case System.Windows.Forms.Keys.Return
                        If e.Shift = True Then
                            System.Windows.Forms.SendKeys.Send("+{TAB}")
                        Else
                            System.Windows.Forms.SendKeys.Send("{TAB}")
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    ' Delete and Backspace empty the box completely, because it holds a single
                    ' character.
                    Case System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Back
                        oControl.Text = ""
                    Case Else
                        System.Windows.Forms.Application.DoEvents()
                End Select
            End With

            ' Every key that reaches this line is marked handled, whichever branch ran, including
            ' keys that fall into Case Else.
            e.Handled = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Checks that a box holds an Integer within lMin..lMax and returns True or False as an Object.
    ''' On failure it writes a message to lblStatus and puts focus back with the text selected. On
    ''' success it pads the text with "0" to the digit count of lMax, so with lMax 999 the text is
    ''' padded to three characters.
    ''' </summary>
    Private Function CheckValue(ByRef oControl As System.Windows.Forms.TextBox, ByVal lMin As Integer, ByVal lMax As Integer) As Object
        ' On Error Resume Next lets the string-to-Integer assignment below fail without throwing.
        ' Err is cleared just before that assignment so that only its own error is tested.
        On Error Resume Next
        Dim lValue As Integer
        CheckValue = False

        With oControl
            'UPGRADE_WARNING: The results of this call may be different in Visual Basic.NET. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            If Double.TryParse(.Text, 32&) = False Then
                lblStatus.Text = sLanguage(582)
                .SelectAll()
                .Focus()
            Else
                Err.Clear()
                ' The implicit conversion fails for numbers too large for an Integer. Err.Number
                ' is then set and lValue keeps its old value, and the next test reports this case
                ' the same way as an out-of-range value.
                lValue = .Text
                If (Err.Number <> 0 Or lValue < lMin Or lValue > lMax) Then
                    lblStatus.Text = sLanguage(692) & ": " & sLanguage(369) & lMin & "; " & sLanguage(370) & lMax
                    .SelectAll()
                    .Focus()
                Else
                    CheckValue = True
                    .Text = StringFillUp(.Text, "0", CShort(lMax.ToString.Length))
                End If
            End If

        End With
    End Function
    ''' <summary>
    ''' Closes the form for every connection status except eParamsChanged, which returns without
    ''' doing anything.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        If eStatus = Kommunikation.eCommStatus.eParamsChanged Then
            Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the form font and captions from the sLanguage table, and fills only the frame that
    ''' matches Definitionen.sProperties.eHwPlatform. DC12 and STG_3 share one frame, and the three
    ''' SMC variants share another.
    ''' </summary>
    Public Sub SetLanguageText()

        SetFormFont(Me, "")

        Me.Text = sLanguage(693)

        ssSerie.Text = sLanguage(693)
        lblSerialNumber.Text = sLanguage(685)
        lblSerialDate.Text = sLanguage(684)
        lblPPSNumber.Text = sLanguage(686)
        lblBoardNumber.Text = sLanguage(687)
        lblDisplayLevel.Text = sLanguage(688)

        cmdOk.Text = sLanguage(51)
        cmdCancel.Text = sLanguage(53)
        If Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eDC12 Or Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eSTG_3 Then
            fraHWDC12.Text = Definitionen.sProperties.sSystemName
            If Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eSTG_3 Then
                optFeedbackDC12(0).Text = sLanguage(2030)
                ' The tooltip text is an HTML table that holds the description and a 200 by 200
                ' image reference.
                C1ToolTip.SetToolTip(optFeedbackDC12(0), "<table>
                                                      <tr><td>" & sLanguage(2032) & "</td></tr>
                                                      <tr><td> <img src='" & "Standartmounting.png" & "' width='200' height = '200' /></td></tr>
                                                      </table>")
                optFeedbackDC12(1).Text = sLanguage(2031)
                C1ToolTip.SetToolTip(optFeedbackDC12(1), "<table>
                                                      <tr><td>" & sLanguage(2033) & "</td></tr>
                                                      <tr><td> <img src='" & "Rotatedmounting.png" & "' width='200' height = '200' /></td></tr>
                                                      </table>")
            Else
                optFeedbackDC12(0).Text = sLanguage(1344) & " " & sLanguage(1340)
                optFeedbackDC12(1).Text = sLanguage(1343) & " " & sLanguage(1340)
            End If
        ElseIf Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eDC11_integriert Then
            fraHWDC11.Text = sLanguage(1269)
            optFeedback(0).Text = sLanguage(1340) & " " & sLanguage(1280)
            optFeedback(1).Text = sLanguage(1340) & " " & sLanguage(1279)

            chkFeedback.Text = sLanguage(1278)
            chkFeedbackElysion.Text = sLanguage(1277)

            optAmplifier(0).Text = sLanguage(1270) & " 2Q"
            optAmplifier(1).Text = sLanguage(1270) & " 4Q"
        ElseIf Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eDC10 Then
            fraHWDC10.Text = sLanguage(1351)
            chkActuatorAvailable.Text = sLanguage(1353)
            lblLEDsOnBoard(0).Text = sLanguage(1350)
            lblFeedbackDigOrAnl(0).Text = sLanguage(1349)
            lblCANBus(0).Text = sLanguage(1347)
            ' SetDC10Text fills the value labels next to the captions set just above.
            SetDC10Text()
        ElseIf Definitionen.sProperties.eHwPlatform = Definitionen.ePlatformTypes.eSMC Or Definitionen.sProperties.eHwPlatform = ePlatformTypes.eE_LES_SMC Or Definitionen.sProperties.eHwPlatform = ePlatformTypes.eGMA_SMC Then
            fraSMC.Text = sLanguage(1439)
            lblLEDsOnBoard(0).Text = sLanguage(1350)
            lblCANBus(0).Text = sLanguage(1347)
            SetSMCText()
        End If
    End Sub

    ''' <summary>
    ''' Fills the DC10 value labels from bHWIdentDC10 only when bSetDC10Bits is True. Element 2
    ''' drives the LED label, element 1 the feedback label and element 0 the CAN label. Otherwise
    ''' all three labels are blanked, which is what happens during load because the load routine
    ''' clears the flag first.
    ''' </summary>
    Private Sub SetDC10Text()
        If bSetDC10Bits = True Then

            lblLEDsOnBoard(1).Text = If(bHWIdentDC10(2) = True, sLanguage(1345), sLanguage(1352))
            lblFeedbackDigOrAnl(1).Text = If(bHWIdentDC10(1) = True, sLanguage(1344), sLanguage(1343))
            lblCANBus(1).Text = If(bHWIdentDC10(0) = True, sLanguage(1345), sLanguage(1352))


        Else
            lblLEDsOnBoard(1).Text = ""
            lblFeedbackDigOrAnl(1).Text = ""
            lblCANBus(1).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows a message box for a communication return code. Known codes map to fixed texts, code 11
    ''' puts "60" in place of the xxx placeholder, and any other code gets a generic text with RC=
    ''' and the number appended.
    ''' </summary>
    Private Sub CommRCMessage(ByRef rc As Integer)
        Dim s As String = ""
        Select Case rc
            Case 0
                s = sLanguage(56)
            Case 1
                s = sLanguage(463)
            Case 2
                s = sLanguage(115)
            Case 3
                s = sLanguage(116)
            Case 11
                s = Replace(sLanguage(814), "xxx", "60")
            Case 12
                s = sLanguage(118) & vbNewLine & sLanguage(866)
            Case -1
                s = sLanguage(117)
            Case Else
                s = sLanguage(118) & " RC=" & rc.ToString
        End Select
        MsgBox(s, MsgBoxStyle.Exclamation, sLanguage(460))
    End Sub

    ''' <summary>
    ''' Cancel closes the form directly.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
