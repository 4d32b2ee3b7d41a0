' Edits the identifier, level, access and display settings held in the shared sHPVersion record,
' or, when fGlobalHandOver1 is not 0, only a level kept in wDisplayLevel. Load builds indexed
' control arrays from controls named like _chkCustomer_0, wires their handlers, clamps the stored
' values and copies them into the controls, and only then sets bFormIsLoaded so the check-box
' handlers start reacting. Text boxes write into sHPVersion as soon as Enter is pressed or focus
' leaves, while OK copies the version 301 check-box states into the access masks, start window and
' function bits. The result goes back through wGlobalReturnValue, 1 for OK and 0 for Cancel, and
' ConnectionStatusChange closes the form when the connection status changes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSetLevelID
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Mask text for the slot 0 customer, filled in Load only when the version is not 301; the
	''' customer text box reformats on its own through GetCustomerMask afterwards.
	''' </summary>
	Dim sCustomerMask As String = ""
	''' <summary>
	''' Stays False while Load sets check states from sHPVersion, so the CheckStateChanged handlers
	''' neither rewrite wHWConfig nor cascade visibility during that setup; Load sets it True as its
	''' last step.
	''' </summary>
	Dim bFormIsLoaded As Boolean = False

    ''' <summary>
    ''' The help file is assigned each time the form becomes visible, so a change to sHelpFile is
    ''' picked up on the next showing.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Keeps bit &amp;H4 of wHWConfig in step with the box, leaving the other bits alone; for
    ''' example, 3 becomes 7 when checked and 7 goes back to 3 when unchecked.
    ''' </summary>
    Private Sub chkCAN_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCAN.CheckStateChanged
        If bFormIsLoaded Then
            If chkCAN.CheckState = System.Windows.Forms.CheckState.Checked Then
                sHPVersion.wHWConfig = sHPVersion.wHWConfig Or &H4S
            Else
                sHPVersion.wHWConfig = sHPVersion.wHWConfig And Not &H4S
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bit &amp;H1 of wHWConfig follows this box; Load reads the same bit to set the box, so both
    ''' places must use the same mask.
    ''' </summary>
    Private Sub chkContrastInvert_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkContrastInvert.CheckStateChanged
        If bFormIsLoaded Then
            If chkContrastInvert.CheckState = System.Windows.Forms.CheckState.Checked Then
                sHPVersion.wHWConfig = sHPVersion.wHWConfig Or &H1S
            Else
                sHPVersion.wHWConfig = sHPVersion.wHWConfig And Not &H1S
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles all three customer slots, which form a chain: slot 1 is offered only when slot 0 is
    ''' checked, and slot 2 only when slot 1 is checked.
    ''' </summary>
    Private Sub chkCustomer_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The sender is mapped back to its slot number in the chkCustomer array built by Load.
        Dim i As Short = CShort(chkCustomer.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox)).Value)
        If bFormIsLoaded Then
            If chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                txtCust301(i).Visible = True
                chkVariante(i).Visible = True
            Else
                ' Unchecking slot i hides the customer, variant and index fields of slot i and
                ' every later slot, and unchecks their variant and index boxes so no hidden level
                ' stays active.
                For j As Short = i To 2
                    txtCust301(j).Visible = False
                    txtVariant301(j).Visible = False
                    chkVariante(j).Visible = False
                    chkVariante(j).CheckState = System.Windows.Forms.CheckState.Unchecked
                    txtIndex301(j).Visible = False
                    chkIndex(j).CheckState = System.Windows.Forms.CheckState.Unchecked
                    chkIndex(j).Visible = False
                Next
            End If
            ' Changing CheckState on slot 1 or 2 here raises this same handler for that box, which
            ' runs the hiding loop again from that slot.
            If chkCustomer(0).CheckState = System.Windows.Forms.CheckState.Checked Then
                chkCustomer(1).Visible = True
            Else
                chkCustomer(1).Visible = False
                chkCustomer(2).Visible = False
                chkCustomer(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                chkCustomer(2).CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            ' Option Strict Off lets the CheckState value act as a Boolean here: Checked (1) and
            ' Indeterminate (2) count as true, Unchecked (0) as false.
            If chkCustomer(1).CheckState Then
                chkCustomer(2).Visible = True
            Else
                chkCustomer(2).Visible = False
                chkCustomer(2).CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only function boxes 0 and 1 are tied to a start option: unchecking function 0 disables
    ''' optStart(0), so the start window cannot point at a turned-off function; boxes 2 to 5 change
    ''' nothing here.
    ''' </summary>
    Private Sub chkFunction_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim i As Short = CShort(chkFunction.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox)).Value)
        If bFormIsLoaded Then
            If i < 2 Then
                If chkFunction(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                    optStart(i).Enabled = True
                Else
                    optStart(i).Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the change index text box of the same slot only while its index box is checked.
    ''' </summary>
    Private Sub chkIndex_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim i As Short = CShort(chkIndex.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox)).Value)
        If bFormIsLoaded Then
            If chkIndex(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                txtIndex301(i).Visible = True
            Else
                txtIndex301(i).Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bit &amp;H2 of wHWConfig follows this box, the same way as the contrast and CAN bits.
    ''' </summary>
    Private Sub chkLedOnBoard_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLedOnBoard.CheckStateChanged
        If bFormIsLoaded Then
            If chkLedOnBoard.CheckState = System.Windows.Forms.CheckState.Checked Then
                sHPVersion.wHWConfig = sHPVersion.wHWConfig Or &H2S
            Else
                sHPVersion.wHWConfig = sHPVersion.wHWConfig And Not &H2S
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the variant of a slot offers its variant text and the index box, the next step in
    ''' the chain; unchecking also clears and hides the index level below it.
    ''' </summary>
    Private Sub chkVariante_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim i As Short = CShort(chkVariante.GetIndex(CType(eventSender, System.Windows.Forms.CheckBox)).Value)
        If bFormIsLoaded Then
            If chkVariante(i).CheckState = System.Windows.Forms.CheckState.Checked Then
                txtVariant301(i).Visible = True
                chkIndex(i).Visible = True
            Else
                txtVariant301(i).Visible = False
                txtIndex301(i).Visible = False
                chkIndex(i).Visible = False
                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values already committed into sHPVersion by the text boxes stay there on Cancel; only the
    ''' return value tells the caller to discard the dialog result.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        wGlobalReturnValue = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the version 301 check boxes into stored values; the text fields need no work here
    ''' because they were written into sHPVersion on Enter or when focus left them.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim j As Short
        Dim i As Short

        ' In the level-only mode there is nothing to copy, because txtLevel already wrote
        ' wDisplayLevel.
        If fGlobalHandOver1 = 0 Then
            With sHPVersion
                ' Other versions keep their access mask untouched, since their customer text box
                ' carries no mask choice.
                If .wVersion = 301 Then
                    For i = 0 To 2
                        ' Each slot gets a level: customer only gives 1, customer and variant give
                        ' 2, all three give 3. An unchecked slot 0 stores 0, while unchecked slots
                        ' 1 and 2 store 128, which Load reads back as unchecked as well.
                        If chkCustomer(i).CheckState Then
                            If chkVariante(i).CheckState Then
                                If chkIndex(i).CheckState Then
                                    .wAccessMask(i) = 3
                                Else
                                    .wAccessMask(i) = 2
                                End If
                            Else
                                .wAccessMask(i) = 1
                            End If
                        Else
                            If i = 0 Then
                                .wAccessMask(i) = 0
                            Else
                                .wAccessMask(i) = 128
                            End If
                        End If
                    Next
                    ' If neither start option is checked, wStartWindow keeps its earlier value.
                    For i = 0 To 1
                        If optStart(i).Checked Then
                            .wStartWindow = i
                        End If
                    Next
                    ' Builds the function bit set with j doubling 1, 2, 4, 8, 16, 32; for example,
                    ' boxes 0 and 2 checked give 1 Or 4 = 5. The And Not branch has no effect
                    ' after the reset to 0.
                    .wFunctions = 0
                    j = 1
                    For i = 0 To 5
                        If chkFunction(i).CheckState Then
                            .wFunctions = .wFunctions Or j
                        Else
                            .wFunctions = .wFunctions And Not j
                        End If
                        j = j * 2
                    Next
                End If
            End With
        End If
        wGlobalReturnValue = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keys on the form are passed to the shared GlobalKeyHandler together with this form.
    ''' </summary>
    Private Sub frmSetLevelID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Builds the control arrays first, because SetLanguageText and the value setup below index
    ''' chkCustomer, chkFunction and optStart by number.
    ''' </summary>
    Private Sub frmSetLevelID_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim j As Integer
        Dim optRef As System.Windows.Forms.RadioButton
        Dim chkRef As System.Windows.Forms.CheckBox
        Dim txtRef As System.Windows.Forms.TextBox

        'Adds radio buttons
        i = 0
        ' Each lookup loop walks _name_0, _name_1 and so on and stops at the first number for
        ' which GetControlByName gives Nothing, so the array size follows the controls present on
        ' the form.
        optRef = CType(GetControlByName("_optStart_" & CStr(i), Me), System.Windows.Forms.RadioButton)
        Do Until IsNothing(optRef)
            optStart.SetIndex(optRef, i)
            i = i + 1
            optRef = CType(GetControlByName("_optStart_" & CStr(i), Me), System.Windows.Forms.RadioButton)
        Loop

        'Adds Check Boxes
        i = 0
        chkRef = CType(GetControlByName("_chkCustomer_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Do Until IsNothing(chkRef)
            chkCustomer.SetIndex(chkRef, i)
            ' Handlers for the array boxes are attached here instead of with Handles, because one
            ' handler serves every box and finds its slot through GetIndex.
            AddHandler chkRef.CheckStateChanged, AddressOf chkCustomer_CheckStateChanged
            i = i + 1
            chkRef = CType(GetControlByName("_chkCustomer_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Loop
        i = 0
        chkRef = CType(GetControlByName("_chkFunction_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Do Until IsNothing(chkRef)
            chkFunction.SetIndex(chkRef, i)
            AddHandler chkRef.CheckStateChanged, AddressOf chkFunction_CheckStateChanged
            i = i + 1
            chkRef = CType(GetControlByName("_chkFunction_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Loop
        i = 0
        chkRef = CType(GetControlByName("_chkIndex_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Do Until IsNothing(chkRef)
            chkIndex.SetIndex(chkRef, i)
            AddHandler chkRef.CheckStateChanged, AddressOf chkIndex_CheckStateChanged
            i = i + 1
            chkRef = CType(GetControlByName("_chkIndex_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Loop
        i = 0
        chkRef = CType(GetControlByName("_chkVariante_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Do Until IsNothing(chkRef)
            chkVariante.SetIndex(chkRef, i)
            AddHandler chkRef.CheckStateChanged, AddressOf chkVariante_CheckStateChanged
            i = i + 1
            chkRef = CType(GetControlByName("_chkVariante_" & CStr(i), Me), System.Windows.Forms.CheckBox)
        Loop

        'Add TextBoxes
        i = 0
        ' Each text box array gets Enter for select-all, KeyPress for the commit logic and Leave
        ' for commit on focus loss.
        txtRef = CType(GetControlByName("_txtCust301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Do Until IsNothing(txtRef)
            txtCust301.SetIndex(txtRef, i)
            AddHandler txtRef.Enter, AddressOf Me.txtCust301_Enter
            AddHandler txtRef.KeyPress, AddressOf Me.txtCust301_KeyPress
            AddHandler txtRef.Leave, AddressOf Me.txtCust301_Leave
            i = i + 1
            txtRef = CType(GetControlByName("_txtCust301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Loop
        i = 0
        txtRef = CType(GetControlByName("_txtIndex301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Do Until IsNothing(txtRef)
            txtIndex301.SetIndex(txtRef, i)
            AddHandler txtRef.Enter, AddressOf Me.txtIndex301_Enter
            AddHandler txtRef.KeyPress, AddressOf Me.txtIndex301_KeyPress
            AddHandler txtRef.Leave, AddressOf Me.txtIndex301_Leave
            i = i + 1
            txtRef = CType(GetControlByName("_txtIndex301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Loop
        i = 0
        txtRef = CType(GetControlByName("_txtVariant301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Do Until IsNothing(txtRef)
            txtVariant301.SetIndex(txtRef, i)
            AddHandler txtRef.Enter, AddressOf Me.txtVariant301_Enter
            AddHandler txtRef.KeyPress, AddressOf Me.txtVariant301_KeyPress
            AddHandler txtRef.Leave, AddressOf Me.txtVariant301_Leave
            i = i + 1
            txtRef = CType(GetControlByName("_txtVariant301_" & CStr(i), Me), System.Windows.Forms.TextBox)
        Loop

        ' Texts and visibility are set before the values, because they depend on fGlobalHandOver1
        ' and wVersion and decide which groups the values below land in.
        Call SetLanguageText()

        If fGlobalHandOver1 = 0 Then
            Call SetWinStartPos(Me)
            ' A record without access entries is initialized first, since the code below reads
            ' sAccess(0) to sAccess(2).
            If sHPVersion.sAccess Is Nothing Then
                Call sHPVersion.Initialize()
            End If
            With sHPVersion
                ' The identifier is clamped to the same 32767 to 65535 range that
                ' txtIdentifier_KeyPress enforces; for example, 100 is shown and stored as 32767.
                If .lIdentifier < 32767 Then
                    .lIdentifier = 32767
                End If
                If .lIdentifier > 65535 Then
                    .lIdentifier = 65535
                End If
                ' Option Strict Off lets the numeric identifier be assigned to Text without an
                ' explicit CStr.
                txtIdentifier.Text = .lIdentifier

                ' Level is clamped to 1 to 7 here, while txtLevel later caps it at
                ' GetMaxLevel(wDongleAccessMode) instead.
                If .wLevel < 1 Then
                    .wLevel = 1
                End If
                If .wLevel > 7 Then
                    .wLevel = 7
                End If
                txtLevel.Text = CStr(.wLevel)
                If .wVersion = 301 Then
                    ' A serial date above 9912 is reset to 0 rather than capped, while the other
                    ' fields below are capped at their maximum.
                    If .lSerialDateYearMonth > 9912 Then
                        .lSerialDateYearMonth = 0
                    End If
                    txtSerialDate.Text = .lSerialDateYearMonth
                    If .lSerialNumber > 65535 Then
                        .lSerialNumber = 65535
                    End If
                    txtSerialNumber.Text = CStr(.lSerialNumber)
                    If .wBrightness > 100 Then
                        .wBrightness = 100
                    End If
                    txtBrightness.Text = CStr(.wBrightness)
                    If .wContrast > 100 Then
                        .wContrast = 100
                    End If
                    txtContrast.Text = CStr(.wContrast)

                    'set customerstate variable
                    For i = 0 To 2
                        ' Decodes the access mask stored by OK: 3, 2 and 1 check the chain down to
                        ' index, variant or customer, while 0 and 128 both leave the slot
                        ' unchecked. Other values leave the boxes as they are.
                        Select Case .wAccessMask(i)
                            Case 3
                                chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Checked
                                chkVariante(i).CheckState = System.Windows.Forms.CheckState.Checked
                                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Checked
                            Case 2
                                chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Checked
                                chkVariante(i).CheckState = System.Windows.Forms.CheckState.Checked
                                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                            Case 1
                                chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Checked
                                chkVariante(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                            Case 0
                                chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                                chkVariante(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                            Case 128
                                chkCustomer(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                                chkVariante(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                                chkIndex(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End Select
                        ' The text fields are filled for every slot, hidden or not, so a slot
                        ' shows its stored numbers when it is checked again.
                        txtCust301(i).Text = CStr(.sAccess(i).lCustomer)
                        txtVariant301(i).Text = CStr(.sAccess(i).lVariant)
                        txtIndex301(i).Text = CStr(.sAccess(i).lChangeIndex)
                    Next

                    ' wStartWindow is used straight as an index into optStart, so it has to be 0
                    ' or 1 here.
                    optStart(.wStartWindow).Checked = True
                    j = 1
                    For i = 0 To 5
                        ' A function set of 0 is shown as all six functions checked; otherwise box
                        ' i is checked when bit 2^i is set, e.g. 5 checks boxes 0 and 2.
                        If (.wFunctions = 0) Or (.wFunctions And j) Then
                            chkFunction(i).CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            chkFunction(i).CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        j = j * 2
                    Next
                Else
                    ' For the other versions only slot 0 is edited, shown as a mask text built
                    ' from its customer number and access mask.
                    sCustomerMask = GetCustomerMask(.sAccess(0).lCustomer, .wAccessMask(0))
                    txtCustomer.Text = sCustomerMask
                End If

                ' Each hardware box shows one bit of wHWConfig; with bFormIsLoaded still False the
                ' change handlers do not write the bits back.
                chkContrastInvert.CheckState = IIf(.wHWConfig And &H1S, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkLedOnBoard.CheckState = IIf(.wHWConfig And &H2S, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                chkCAN.CheckState = IIf(.wHWConfig And &H4S, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End With
        Else
            ' The level-only mode disables every group box except fraIdentifier and shrinks the
            ' client area to that frame plus room for the buttons below it.
            Call GroupBoxEnable()
            Me.ClientSize = New System.Drawing.Size(fraIdentifier.Width + 2 * fraIdentifier.Left, (fraIdentifier.Top + fraIdentifier.Height + 10 + cmdCancel.Height + 5))
            Call SetWinStartPos(Me)
            ' A display level of 0 is replaced by the highest level allowed by wDongleAccessMode.
            If wDisplayLevel = 0 Then
                wDisplayLevel = GetMaxLevel(wDongleAccessMode)
            End If
            txtLevel.Text = wDisplayLevel
            txtLevel.Focus()

        End If

        bFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' Any status other than eParamsChanged closes the form, so the dialog does not stay open after
    ''' the connection it edits has changed.
    ''' </summary>
    Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        '-----------------------------------------------------------------------
        'PURPOSE: To get a connection status change from the Dispatcher module.
        '         Closes the form, if the changing process is ending suddenly.
        '-----------------------------------------------------------------------

        'if parameters are changed, then do nothing
        If eStatus <> eCommStatus.eParamsChanged Then
            Me.Close()
        End If

    End Sub

	''' <summary>
	''' Public so that it can be called again when the language changes; it also sets visibility, so
	''' it depends on fGlobalHandOver1 and sHPVersion.wVersion being set before the call.
	''' </summary>
	Public Sub SetLanguageText()
		'**********************************************************************
		'This Sub allows all language related (meaning non-technical)
		'initializations to be called when the language is switched
		'**********************************************************************
		Call SetFormFont(Me, "")
		cmdOk.Text = sLanguage(51)
		cmdCancel.Text = sLanguage(53)
		lblLevel.Text = sLanguage(342)
		txtLevel.Visible = True
		lblLevel.Visible = True
		fraIdentifier.Visible = True
		' Level and fraIdentifier are shown in both modes; everything below depends on the mode.
		fraIdentifier.Text = sLanguage(1969)

		If fGlobalHandOver1 = 0 Then
			Me.Text = sLanguage(22)
			lblIdentifier.Text = sLanguage(339)
			lblIdentifier.Visible = True
			txtIdentifier.Visible = True

			' Version 301 uses the three-slot access group fraAccess301 and the serial, display,
			' function and hardware groups; any other version uses the single customer group
			' fraAccess.
			If sHPVersion.wVersion = 301 Then
				lblSerialDate.Text = sLanguage(684)
				lblSerialDate.Visible = True
				lblSerialNumber.Text = sLanguage(461)
				lblSerialNumber.Visible = True
				fraSerie.Text = sLanguage(461)
				fraSerie.Visible = True

				lblCust301.Text = sLanguage(717)
				lblCust301.Visible = True
				lblVariant301.Text = sLanguage(718)
				lblVariant301.Visible = True
				lblIndex301.Text = sLanguage(719)
				lblIndex301.Visible = True
				' Only the first customer box is made visible here; slots 1 and 2 appear through
				' the chain in chkCustomer_CheckStateChanged.
				chkCustomer(0).Visible = True
				fraAccess301.Text = sLanguage(511)
				fraAccess301.Visible = True
				fraAccess.Visible = False

				lblBrightness.Text = sLanguage(723)
				lblContrast.Text = sLanguage(724)
				chkContrastInvert.Text = sLanguage(924)
				chkLedOnBoard.Text = sLanguage(1037)
				chkCAN.Text = sLanguage(1062)
				fraHW.Text = sLanguage(1063)
				fraDisplay.Text = sLanguage(722)
				fraDisplay.Visible = True

				' Exactly six function boxes and two start options are labelled, matching the 0 to
				' 5 and 0 to 1 loops in Load and OK.
				optStart(0).Visible = True
				optStart(1).Visible = True
				chkFunction(0).Text = sLanguage(745)
				chkFunction(0).Visible = True
				chkFunction(1).Text = sLanguage(744)
				chkFunction(1).Visible = True
				chkFunction(2).Text = sLanguage(743)
				chkFunction(2).Visible = True
				chkFunction(3).Text = sLanguage(742)
				chkFunction(3).Visible = True
				chkFunction(4).Text = sLanguage(737)
				chkFunction(4).Visible = True
				chkFunction(5).Text = sLanguage(738)
				chkFunction(5).Visible = True
				fraFunctions.Text = sLanguage(746)
				fraFunctions.Visible = True
				fraHW.Visible = True
			Else
				lblCustomer.Text = sLanguage(511) & ":"
				lblCustomer.Visible = True
				txtCustomer.Visible = True
				fraAccess.Visible = True
				fraSerie.Visible = False
				fraAccess301.Visible = False
				fraDisplay.Visible = False
				fraFunctions.Visible = False
				fraHW.Visible = False
			End If

		Else
			' The level-only mode hides the identifier and all access, serial, display and
			' function groups; fraHW is not touched in this branch.
			Me.Text = sLanguage(533)
			lblIdentifier.Visible = False
			txtIdentifier.Visible = False
			fraSerie.Visible = False
			fraAccess.Visible = False
			fraAccess301.Visible = False
			fraDisplay.Visible = False
			fraFunctions.Visible = False
		End If

	End Sub

	''' <summary>
	''' Leaving the box behaves like pressing Enter, so a value typed and then left by mouse or Tab
	''' is still checked and stored.
	''' </summary>
	Private Sub txtIdentifier_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdentifier.Leave
		Call txtIdentifier_KeyPress(txtIdentifier, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtLevel_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLevel.Leave
		Call txtLevel_KeyPress(txtLevel, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	''' <summary>
	''' Esc shows the stored level again; Enter clamps the typed level and stores it right away in
	''' sHPVersion.wLevel or wDisplayLevel, depending on the mode.
	''' </summary>
	Private Sub txtLevel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLevel.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Select Case KeyAscii
			Case 27
				KeyAscii = 0
				If fGlobalHandOver1 = 0 Then
					txtLevel.Text = CStr(sHPVersion.wLevel)
				Else
					txtLevel.Text = CStr(wDisplayLevel)
				End If
				txtLevel.SelectionStart = 0
				txtLevel.SelectionLength = Len(txtLevel.Text)
			Case 13
				KeyAscii = 0
				Dim dValue As Double
				' The lower bound is 1 and the upper bound is GetMaxLevel(wDongleAccessMode),
				' which is looked up on each use.
				dValue = TextToDouble(txtLevel.Text)
				If dValue < 1 Then
					dValue = 1
				End If
				If dValue > GetMaxLevel(wDongleAccessMode) Then
					dValue = GetMaxLevel(wDongleAccessMode)
				End If
				If fGlobalHandOver1 = 0 Then
					' CShort rounds halves to the even number, so a typed 2.5 becomes 2 and 3.5
					' becomes 4.
					sHPVersion.wLevel = CShort(dValue)
				Else
					wDisplayLevel = CShort(dValue)
				End If
				txtLevel.Text = CStr(CShort(dValue))
				txtLevel.SelectionStart = 0
				txtLevel.SelectionLength = Len(txtLevel.Text)
		End Select
		' Setting KeyAscii to 0 for Esc and Enter turns the key into a handled null character, so
		' it is not added to the text; other keys pass through unchanged.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
	 txtBrightness.Enter,
	 txtContrast.Enter,
	 txtLevel.Enter,
	 txtCustomer.Enter,
	 txtIdentifier.Enter,
	 txtSerialDate.Enter,
	 txtSerialNumber.Enter

		Dim txtThis As System.Windows.Forms.TextBox
		txtThis = CType(eventSender, System.Windows.Forms.TextBox)
		' Select-all is queued with BeginInvoke so it runs after the focus change has been
		' processed, instead of inside the Enter event.
		Me.BeginInvoke(New System.Action(
		        Sub()
		            SelectAllText(txtThis)
		        End Sub))
	End Sub

	Private Sub txtSerialDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialDate.Leave
		Call txtSerialDate_KeyPress(txtSerialDate, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtSerialNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Leave
		Call txtSerialNumber_KeyPress(txtSerialNumber, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtBrightness_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBrightness.Leave
		Call txtBrightness_KeyPress(txtBrightness, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtContrast_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContrast.Leave
		Call txtContrast_KeyPress(txtContrast, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtCustomer_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCustomer.Leave
		Call txtCustomer_KeyPress(txtCustomer, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	''' <summary>
	''' The slot is taken from the sender when the event fires, so the queued select-all works on
	''' the box that got focus.
	''' </summary>
	Private Sub txtCust301_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtCust301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Me.BeginInvoke(New System.Action(Sub()
		                                     SelectAllText(txtCust301(i))
		                                 End Sub))

	End Sub

	Private Sub txtCust301_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtCust301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Call txtCust301_KeyPress(txtCust301(i), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtVariant301_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtVariant301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Me.BeginInvoke(New System.Action(Sub()
		                                     SelectAllText(txtVariant301(i))
		                                 End Sub))
	End Sub

	Private Sub txtVariant301_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtVariant301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Call txtVariant301_KeyPress(txtVariant301(i), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	Private Sub txtIndex301_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtIndex301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Me.BeginInvoke(New System.Action(Sub()
		                                     SelectAllText(txtIndex301(i))
		                                 End Sub))
	End Sub

	Private Sub txtIndex301_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim i As Short = CShort(txtIndex301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		Call txtIndex301_KeyPress(txtIndex301(i), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub

	''' <summary>
	''' Builds the display text for a customer number and access mask: 0 gives fixed text with no
	''' number, 1 to 5 choose a Format pattern in which each 0 is a digit position and each
	''' backslash makes the next dot literal.
	''' </summary>
	Private Function GetCustomerMask(ByVal lCustomer As Integer, ByVal wMask As Short) As String
		Dim sMask As String = ""

		If wMask = 0 Then
			GetCustomerMask = "xx.x.xx"
			Exit Function
		End If
		' A mask outside 1 to 5 leaves sMask empty, and Format then works with an empty pattern.
		Select Case wMask
			Case 1
				sMask = "0x\.x\.xx"
			Case 2
				sMask = "00\.x\.xx"
			Case 3
				sMask = "00\.0\.xx"
			Case 4
				sMask = "00\.0\.0x"
			Case 5
				sMask = "00\.0\.00"
		End Select
		GetCustomerMask = Format(lCustomer, sMask)
	End Function

	'Enables only the groupbox wich belongs to current button (rotary)
	Private Sub GroupBoxEnable()

		' Only mode 1 is handled; frames are found by having the same control type as
		' fraIdentifier, and only fraIdentifier stays enabled.
		If fGlobalHandOver1 = 1 Then
			For Each ctlRef As System.Windows.Forms.Control In Me.Controls
				If ctlRef.GetType() Is fraIdentifier.GetType() Then
					If ctlRef.Name = "fraIdentifier" Then
						ctlRef.Enabled = True
					Else
						ctlRef.Enabled = False
					End If
				End If
			Next
		End If

	End Sub

#Region "Value boxes"
	''' <summary>
	''' As txtLevel_KeyPress: Esc shows the stored value again; Enter clamps the number to lMin..lMax
	''' and stores it at once; other keys are filtered to digits.
	''' </summary>
	Private Sub StoredValueKeyPress(ByVal oBox As System.Windows.Forms.TextBox, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs, ByRef lValue As Integer, ByVal lMin As Integer, ByVal lMax As Integer)
		' lValue is ByRef, so the clamped value is written straight into the field passed by the
		' caller.
		Select Case eventArgs.KeyChar
			Case Chr(27)
				eventArgs.Handled = True
			Case Chr(13)
				eventArgs.Handled = True
				' Text that is not numeric leaves lValue unchanged, and the box is then reset to
				' the stored value. Example with the limits 0 and 100: "250" gives Min(100, 250) =
				' 100, then Max(0, 100) = 100, so 100 is stored and shown.
				If IsNumeric(oBox.Text) Then lValue = CInt(Math.Max(lMin, Math.Min(lMax, Val(oBox.Text))))
			Case Else
				' Other keys go to NumericKeyPress with both flags False, and the text is not
				' rewritten for them.
				NumericKeyPress(oBox, eventArgs, False, False)
				Exit Sub
		End Select
		' Runs for Esc and Enter only; both end with the stored value shown and selected.
		oBox.Text = CStr(lValue)
		oBox.SelectAll()
	End Sub

	Private Sub txtIdentifier_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdentifier.KeyPress
		' The range 32767 to 65535 matches the clamp in Load, so a stored identifier always fits
		' the box.
		StoredValueKeyPress(txtIdentifier, eventArgs, sHPVersion.lIdentifier, 32767, 65535)
	End Sub

	Private Sub txtSerialDate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSerialDate.KeyPress
		' Here the value is capped at 9912, while Load resets a larger stored value to 0.
		StoredValueKeyPress(txtSerialDate, eventArgs, sHPVersion.lSerialDateYearMonth, 0, 9912)
	End Sub

	Private Sub txtSerialNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSerialNumber.KeyPress
		StoredValueKeyPress(txtSerialNumber, eventArgs, sHPVersion.lSerialNumber, 0, 65535)
	End Sub

	Private Sub txtBrightness_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBrightness.KeyPress
		' Brightness is kept as a Short, so it goes through an Integer local for the ByRef call
		' and is written back; the clamp to 0 to 100 keeps CShort in range.
		Dim lValue As Integer = sHPVersion.wBrightness
		StoredValueKeyPress(txtBrightness, eventArgs, lValue, 0, 100)
		sHPVersion.wBrightness = CShort(lValue)
	End Sub

	Private Sub txtContrast_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtContrast.KeyPress
		Dim lValue As Integer = sHPVersion.wContrast
		StoredValueKeyPress(txtContrast, eventArgs, lValue, 0, 100)
		sHPVersion.wContrast = CShort(lValue)
	End Sub

	''' <summary>
	''' Slot 0 customer of the other versions: Enter takes a customer number and shows its mask text.
	''' </summary>
	Private Sub txtCustomer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomer.KeyPress
		' Only Esc and Enter are handled; other keys reach the box without filtering. Esc shows
		' the stored value again as mask text.
		If eventArgs.KeyChar = Chr(13) Or eventArgs.KeyChar = Chr(27) Then
			eventArgs.Handled = True
			' The customer number is stored only on Enter with numeric text; the mask level stays
			' what wAccessMask(0) already held.
			If eventArgs.KeyChar = Chr(13) AndAlso IsNumeric(txtCustomer.Text) Then sHPVersion.sAccess(0).lCustomer = CInt(Val(txtCustomer.Text))
			txtCustomer.Text = GetCustomerMask(sHPVersion.sAccess(0).lCustomer, sHPVersion.wAccessMask(0))
			txtCustomer.SelectAll()
		End If
	End Sub

	Private Sub txtCust301_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim i As Short = CShort(txtCust301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		' The customer of each version 301 slot is limited to 0 to 65535, while variant and change
		' index are limited to 0 to 99.
		StoredValueKeyPress(txtCust301(i), eventArgs, sHPVersion.sAccess(i).lCustomer, 0, 65535)
	End Sub

	Private Sub txtVariant301_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim i As Short = CShort(txtVariant301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		StoredValueKeyPress(txtVariant301(i), eventArgs, sHPVersion.sAccess(i).lVariant, 0, 99)
	End Sub

	Private Sub txtIndex301_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		' The slot found from the sender picks both the text box and the sAccess entry, so box i
		' always edits entry i.
		Dim i As Short = CShort(txtIndex301.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)).Value)
		StoredValueKeyPress(txtIndex301(i), eventArgs, sHPVersion.sAccess(i).lChangeIndex, 0, 99)
	End Sub
#End Region

End Class
