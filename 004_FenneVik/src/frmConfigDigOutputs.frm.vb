' Provides the form for configuring digital outputs in one of two layouts: a logical layout, where
' a radio button picks an output and several parameters are joined with operators, or a simple
' layout with one parameter combo per output. On load it binds numbered designer controls into
' indexed arrays and initialises the outputs. Only if that succeeds does it load items, the test
' selections stored in the registry and the localized texts, and build a value set when online.
' SaveIniConfigDigOutputs writes the test selections back under the same key that
' LoadIniConfigDigOutputs reads. A timer shows a configuration error message once loading has
' finished, and much state is shared through module-level flags such as bFormInit,
' bDigIOLogicalMode and bDigOutAvailable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class frmConfigDigOutputs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: control arrays are bound and wired before any initialisation, so that
    ''' values set later, such as the selected output or the simple parameter texts, reach the added
    ''' handlers.
    ''' </summary>
    Private Sub frmConfigDigOutputs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Short
        Dim chkControl As System.Windows.Forms.CheckBox
        Dim cmbControl As System.Windows.Forms.ComboBox
        Dim cmdControl As System.Windows.Forms.Button
        Dim fraControl As System.Windows.Forms.GroupBox
        Dim imgControl As System.Windows.Forms.PictureBox
        Dim lblControl As System.Windows.Forms.Label
        Dim optControl As System.Windows.Forms.RadioButton

        ' Publishes this instance through a global so that other code can reach the open form.
        gfrmConfigDigOutputs = Me

        'Initialize control arrays

        i = 0
        ' Each loop probes names with suffixes _0, _1, _2 and so on, registers each control found
        ' at that index and stops at the first missing name, so a gap in the numbering hides all
        ' later controls. If no _0 control exists, the array stays empty.
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkErrorBitName_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkErrorBitName.SetIndex(chkControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkInvSimple_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkInvSimple.SetIndex(chkControl, i)
                ' Handlers are attached here and not in the designer, so a control that is not
                ' found by the scan never raises an event.
                AddHandler chkControl.CheckStateChanged, New System.EventHandler(AddressOf chkInvSimple_CheckStateChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkInvert_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkInvert.SetIndex(chkControl, i)
                AddHandler chkControl.CheckStateChanged, New System.EventHandler(AddressOf chkInvert_CheckStateChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkPrior_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkPrior.SetIndex(chkControl, i)
                AddHandler chkControl.CheckStateChanged, New System.EventHandler(AddressOf chkPrior_CheckStateChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkTest_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkTest.SetIndex(chkControl, i)
                AddHandler chkControl.CheckStateChanged, New System.EventHandler(AddressOf chkTest_CheckStateChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkTestSel_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkTestSel.SetIndex(chkControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop


        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkTestSelSimple_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkTestSelSimple.SetIndex(chkControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            chkControl = CType(ReflectionInfo.GetControlByName("_chkTestSimple_" & CStr(i), Me), System.Windows.Forms.CheckBox)
            If IsNothing(chkControl) = False Then
                chkTestSimple.SetIndex(chkControl, i)
                AddHandler chkControl.CheckStateChanged, New System.EventHandler(AddressOf chkTestSimple_CheckStateChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            ' Operator combos react both to selection and to key presses; the key press handler is
            ' wired for every operator combo found.
            cmbControl = CType(ReflectionInfo.GetControlByName("_cmbOp_" & CStr(i), Me), System.Windows.Forms.ComboBox)
            If IsNothing(cmbControl) = False Then
                cmbOp.SetIndex(cmbControl, i)
                AddHandler cmbControl.SelectedIndexChanged, New System.EventHandler(AddressOf cmbOp_SelectedIndexChanged)
                AddHandler cmbControl.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf cmbOp_KeyPress)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            ' Parameter combos get four handlers, so text typed by the user, a selection from the
            ' list and leaving the field are all observed.
            cmbControl = CType(ReflectionInfo.GetControlByName("_cmbParam_" & CStr(i), Me), System.Windows.Forms.ComboBox)
            If IsNothing(cmbControl) = False Then
                cmbParam.SetIndex(cmbControl, i)
                AddHandler cmbControl.SelectedIndexChanged, New System.EventHandler(AddressOf cmbParam_SelectedIndexChanged)
                AddHandler cmbControl.TextChanged, New System.EventHandler(AddressOf cmbParam_TextChanged)
                AddHandler cmbControl.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf cmbParam_KeyPress)
                AddHandler cmbControl.Leave, New System.EventHandler(AddressOf cmbParam_Leave)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            cmbControl = CType(ReflectionInfo.GetControlByName("_cmbParamSimple_" & CStr(i), Me), System.Windows.Forms.ComboBox)
            If IsNothing(cmbControl) = False Then
                cmbParamSimple.SetIndex(cmbControl, i)
                AddHandler cmbControl.SelectedIndexChanged, New System.EventHandler(AddressOf cmbParamSimple_SelectedIndexChanged)
                AddHandler cmbControl.TextChanged, New System.EventHandler(AddressOf cmbParamSimple_TextChanged)
                AddHandler cmbControl.KeyPress, New System.Windows.Forms.KeyPressEventHandler(AddressOf cmbParamSimple_KeyPress)
                AddHandler cmbControl.Leave, New System.EventHandler(AddressOf cmbParamSimple_Leave)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            cmdControl = CType(ReflectionInfo.GetControlByName("_cmdMask_" & CStr(i), Me), System.Windows.Forms.Button)
            If IsNothing(cmdControl) = False Then
                cmdMask.SetIndex(cmdControl, i)
                AddHandler cmdControl.Click, New System.EventHandler(AddressOf cmdMask_Click)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            cmdControl = CType(ReflectionInfo.GetControlByName("_cmdMaskSimple_" & CStr(i), Me), System.Windows.Forms.Button)
            If IsNothing(cmdControl) = False Then
                cmdMaskSimple.SetIndex(cmdControl, i)
                AddHandler cmdControl.Click, New System.EventHandler(AddressOf cmdMaskSimple_Click)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            fraControl = CType(ReflectionInfo.GetControlByName("_fraOutValue_" & CStr(i), Me), System.Windows.Forms.GroupBox)
            If IsNothing(fraControl) = False Then
                fraOutValue.SetIndex(fraControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            fraControl = CType(ReflectionInfo.GetControlByName("_fraParam_" & CStr(i), Me), System.Windows.Forms.GroupBox)
            If IsNothing(fraControl) = False Then
                fraParam.SetIndex(fraControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            fraControl = CType(ReflectionInfo.GetControlByName("_fraSimple_" & CStr(i), Me), System.Windows.Forms.GroupBox)
            If IsNothing(fraControl) = False Then
                fraSimple.SetIndex(fraControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            fraControl = CType(ReflectionInfo.GetControlByName("_fraTestSimpleSel_" & CStr(i), Me), System.Windows.Forms.GroupBox)
            If IsNothing(fraControl) = False Then
                fraTestSimpleSel.SetIndex(fraControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop


        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgActiv_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgActiv.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgActivOut_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgActivOut.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgActivParam_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgActivParam.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgInactiv_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgInactiv.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgInactivOut_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgInactivOut.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            imgControl = CType(ReflectionInfo.GetControlByName("_imgInactivParam_" & CStr(i), Me), System.Windows.Forms.PictureBox)
            If IsNothing(imgControl) = False Then
                imgInactivParam.SetIndex(imgControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_lblErrorBitName_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                lblErrorBitName.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_lblNumber_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                lblNumber.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_lblOutNum_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                lblOutNum.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_linMask_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                linMask.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_linOut_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                linOut.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            lblControl = CType(ReflectionInfo.GetControlByName("_linParam_" & CStr(i), Me), System.Windows.Forms.Label)
            If IsNothing(lblControl) = False Then
                linParam.SetIndex(lblControl, i)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Do

            optControl = CType(ReflectionInfo.GetControlByName("_optOutput_" & CStr(i), Me), System.Windows.Forms.RadioButton)
            If IsNothing(optControl) = False Then
                optOutput.SetIndex(optControl, i)
                AddHandler optControl.CheckedChanged, New System.EventHandler(AddressOf optOutput_CheckedChanged)
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        ' Stays True until the end of a successful load; the timer tick returns at once while it
        ' is set.
        bFormInit = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Reserves a set number that MakeDigOutSet later clears and fills.
        wDigOutSetNumber = GetNewSetNumber()

        ' Builds the registry key suffix from system name, hardware type and software version,
        ' e.g. "Sys", 5 and "V2" give "Sys_5_V2", so each combination keeps its own test
        ' selections.
        sMySystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
        ' Keeps the mode as it was at load time; SaveIniConfigDigOutputs uses this copy to choose
        ' which checkbox array to save, so it writes the same array that was loaded.
        bDigIOLogicalModeLocal = bDigIOLogicalMode
        ' Cleared before the call so that only InitDigitalOutputs can report success by setting it
        ' again.
        sInOutChannel.bDigitalOutInit = False

        InitDigitalOutputs()

        If sInOutChannel.bDigitalOutInit Then

            ' The Tag holds the help ID here; on failure it is replaced by the message text.
            Tag = kDigOutputsConfig 'ID for HELP
            LoadItemMask()
            LoadItem()
            ' Runs before LoadIniConfigDigOutputs, which reads bTestAvailable and skips the
            ' registry completely when it is False.
            TestAvailable()
            LoadIniConfigDigOutputs()
            ' The value set is built only while online; offline, wDigOutSetNumber stays reserved
            ' but empty until MakeDigOutSet is called.
            If bOnline Then MakeDigOutSet()
            ViewInit()
            IniLoadPos(Me, "ConfigDigOutputs")
            ' Called after LoadItem and the registry load, because it keeps the current combo text
            ' when it replaces the first list entry.
            SetLanguageText()

            If bDigIOLogicalMode Then
                'Select the first available output
                For i = 0 To CShort(wNoOfOutputs - 1)
                    If bDigOutAvailable(i) Then
                        optOutput(i).Checked = True
                        Exit For
                    End If
                Next
            Else
                For i = 0 To CShort(wNoOfOutputs - 1)
                    If bDigOutAvailable(i) Then
                        'Set the parameter that is displayed
                        cmbParamSimple(i).Text = sOut(i).sParameter(0)
                        If cmbParamSimple(i).Text <> "" Then chkInvSimple(i).Enabled = True
                    End If
                Next
            End If

            CheckPEOutInit()

            bConfigDigOutputsActive = True
            ' bConfigDigOutputsActive is set first, so the status change sees the form as active.
            ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)
            ' Cleared only on success; after a failed load bFormInit remains True, so the timer
            ' tick never shows its message.
            bFormInit = False
            wGlobalReturnValue = -1

        Else
            ' On failure the form is shrunk to zero size, borderless and disabled; the caller
            ' closes a disabled form and shows the message text in Tag. wGlobalReturnValue is 0
            ' instead of -1 on success.
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Size = New System.Drawing.Size(0, 0)
            Enabled = False
            wGlobalReturnValue = 0
            Me.Tag = sMessegText
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Set on both paths, so it shows that Load ran, not that it succeeded.
        bFormIsLoaded = True

    End Sub

    ''' <summary>
    ''' Shows the configuration error once: the timer turns itself off on its first tick after
    ''' loading, and the message appears only when bConfigErr is set. It combines three lines: a
    ''' fixed text, a text with its "xxx" placeholder replaced, and sErrOutNum.
    ''' </summary>
    Private Sub tmrConfigDigOut_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrConfigDigOut.Tick

        'The timer is used for the error message box after startup

        If bFormInit = True Then Exit Sub
        tmrConfigDigOut.Enabled = False
        If bConfigErr Then
            NORROLIXMsgBox(sLanguage(1084) & VB.vbCrLf & sLanguage(804).Replace("xxx", "FenneVik") & VB.vbCrLf & sErrOutNum,
                               MsgBoxStyle.Exclamation, "FenneVik", -1)
        End If

    End Sub

    ''' <summary>
    ''' Restores each available output's test selection checkbox from the registry key
    ''' ConfigDigOutputs\Recent\ plus sMySystemName, choosing the logical or simple checkbox array
    ''' by the current mode.
    ''' </summary>
    Private Sub LoadIniConfigDigOutputs()

        Dim i As Short
        Dim sIniFileName As String = ""
        Try
            sIniFileName = "ConfigDigOutputs\Recent\" & sMySystemName

            If bTestAvailable Then
                If bDigIOLogicalMode Then
                    For i = 0 To CShort(wNoOfOutputs - 1)
                        If bDigOutAvailable(i) Then
                            ' Value names are "TestLockNo" plus the output index, e.g.
                            ' "TestLockNo3" for index 3. A missing value gives Unchecked.
                            chkTestSel(i).CheckState = modRegistry.GetRegistry(sIniFileName, "TestLockNo" & CStr(i).Trim, Windows.Forms.CheckState.Unchecked)
                        End If
                    Next
                Else
                    For i = 0 To CShort(wNoOfOutputs - 1)
                        If bDigOutAvailable(i) Then
                            chkTestSelSimple(i).CheckState = modRegistry.GetRegistry(sIniFileName, "TestLockNo" & CStr(i).Trim, Windows.Forms.CheckState.Unchecked)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' Any exception is shown in a message box and the remaining outputs are skipped; Load
            ' continues afterwards.
            Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the window position and, when tests are available, the test selection of each
    ''' available output. It has no Try block, so registry errors reach the caller.
    ''' </summary>
    Private Sub SaveIniConfigDigOutputs()

        Dim i As Short
        Dim sIniFileName As String = ""

        sIniFileName = "ConfigDigOutputs\Recent\" & sMySystemName

        IniSavePos(Me, "ConfigDigOutputs")
        If bTestAvailable Then
            If bDigIOLogicalModeLocal Then
                For i = 0 To CShort(wNoOfOutputs - 1)
                    If bDigOutAvailable(i) Then
                        ' The CheckState is stored as its integer value (0 unchecked, 1 checked, 2
                        ' indeterminate), the form in which GetRegistry reads it back.
                        modRegistry.SetRegistry(sIniFileName, "TestLockNo" & CStr(i).Trim, CInt(chkTestSel(i).CheckState))
                    End If
                Next
            Else
                For i = 0 To CShort(wNoOfOutputs - 1)
                    If bDigOutAvailable(i) Then
                        modRegistry.SetRegistry(sIniFileName, "TestLockNo" & CStr(i).Trim, CInt(chkTestSelSimple(i).CheckState))
                    End If
                Next

            End If
        End If

    End Sub


    ''' <summary>
    ''' Public so that it can be called again to relabel the form. The title and OK button text
    ''' depend on bMaskCheck, which LoadItemMask sets to False during load.
    ''' </summary>
    Public Sub SetLanguageText()

        Dim i As Short

        SetFormFont(Me, "")
        If bMaskCheck Then
            Text = sLanguage(7)
        Else
            Text = sLanguage(464)
        End If
        chkTestActiv.Text = sLanguage(468)
        lblTest.Text = sLanguage(773)
        lblTestSelText.Text = sLanguage(773)
        lblPrior.Text = sLanguage(609)
        optLogic.Text = sLanguage(383)
        optFlash.Text = sLanguage(779)
        fraAllOutputs.Text = sLanguage(465)
        fraParameters.Text = sLanguage(782)
        cmdCancel.Text = sLanguage(53)
        If bMaskCheck Then
            cmdOk.Text = sLanguage(51)
        Else
            cmdOk.Text = sLanguage(168)
        End If

        ' Output labels are built before the per-mode loops; they go to optOutput in logical mode
        ' and to lblOutNum in simple mode.
        SetOutputNameAndNumber()

        If bDigIOLogicalMode Then
            For i = 0 To CShort(wNoOfParams - 1)
                'logic
                cmdMask(i).Text = sLanguage(7)
                chkInvert(i).Text = sLanguage(467)
                ' The current text is saved first, so that a combo that showed nothing is cleared
                ' again after list entry 0 is replaced with its localized text.
                Dim sParameter As String = cmbParam(i).Text
                cmbParam(i).Items.Item(0) = sLanguage(1327)
                If sParameter = String.Empty Then cmbParam(i).Text = String.Empty

                ' The first parameter has no operator combo, so only indices from 1 up get their
                ' two localized operators rebuilt and are placed again by ParamPlace.
                If i > 0 Then
                    cmbOp(i).Items.Clear()
                    cmbOp(i).Items.Add(sLanguage(670))
                    cmbOp(i).Items.Add(sLanguage(671))
                    ParamPlace(i)
                    ' While an output test runs, the operator combos stay disabled even after
                    ' being rebuilt.
                    If bTestOutput Then cmbOp(i).Enabled = False
                End If
            Next i

        Else
            For i = 0 To CShort(wNoOfOutputs - 1)
                'simple
                Dim sParameter As String = cmbParamSimple(i).Text
                cmbParamSimple(i).Items.Item(0) = sLanguage(1327)
                If sParameter = String.Empty Then cmbParamSimple(i).Text = String.Empty

                ' List entry 0 is localized for every output, but mask and invert captions only
                ' for available outputs.
                If bDigOutAvailable(i) Then
                    cmdMaskSimple(i).Text = sLanguage(7)
                    chkInvSimple(i).Text = sLanguage(467)
                End If
            Next i
        End If


    End Sub

    ''' <summary>
    ''' Builds the caption for each available output. CAN outputs from wStartIndexPEOut on use a
    ''' text looked up in sCanDigOutTab by the output's real number; all others show the real number
    ''' itself.
    ''' </summary>
    Private Sub SetOutputNameAndNumber()

        Dim sOutNumStatic As String = ""
        Dim tsTabOneLine() As String
        Dim i As Short
        Dim sTopOutStripNumber As Short
        Dim bTestOutNumber As Boolean

        For i = 0 To CShort(wNoOfOutputs - 1)
            If bDigOutAvailable(i) Then
                'First the named outputs
                bTestOutNumber = False
                If i >= wStartIndexPEOut And sOut(i).bCanOutput And sInOutChannel.bCanDigitalOutputs Then
                    sTopOutStripNumber = sOut(i).wOutputRealNumber
                    ' A real number beyond the table gives a caption without a number and leaves
                    ' bTestOutNumber False, so the unused suffix is not added.
                    If sTopOutStripNumber > sCanDigOutTab.GetUpperBound(0) Then
                        sOutNumStatic = sLanguage(778) & " " & sLanguage(466)
                    Else
                        ' Table entries are split on ":"; e.g. "2:5" yields "2" after the first
                        ' text and "5" after the output word. An entry without a colon would make
                        ' index 1 out of range.
                        tsTabOneLine = Split(sCanDigOutTab(sTopOutStripNumber), ":")
                        sOutNumStatic = sLanguage(778) & tsTabOneLine(0) & " " & sLanguage(466) & " " & tsTabOneLine(1)
                        bTestOutNumber = True
                    End If
                Else
                    sOutNumStatic = sLanguage(466) & " " & CStr(sOut(i).wOutputRealNumber)
                    bTestOutNumber = True
                End If
                If bDigIOLogicalMode Then
                    ' In logical mode, an output that is not in use gets an extra marker text, but
                    ' only when its number could be shown.
                    If Not sOut(i).bOutputUse And bTestOutNumber Then sOutNumStatic = sOutNumStatic & " " & sLanguage(783)
                    optOutput(i).Text = sOutNumStatic
                Else
                    lblOutNum(i).Text = sOutNumStatic
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Extends the error bit checkbox and label arrays with new controls at indices 1 to 15,
    ''' copying AutoSize, Size and CheckAlign from index 0, so the _0 controls must exist before
    ''' this runs.
    ''' </summary>
    Private Sub LoadItemMask()

        Dim i As Short

        bMaskCheck = False

        For i = 1 To 15

            'get a new instance for the chk
            Dim chkErrorBit As Windows.Forms.CheckBox = New Windows.Forms.CheckBox
            chkErrorBit.Name = "_chkErrorBitName_" & CStr(i)
            chkErrorBitName.SetIndex(chkErrorBit, i)

            'get new instance for the lbl
            Dim lblErrorBit As Windows.Forms.Label = New Windows.Forms.Label
            lblErrorBit.Name = "_lblErrorBitName_" & CStr(i)
            lblErrorBitName.SetIndex(lblErrorBit, i)
            ' Setting Parent places the new label inside fraBox; the checkbox is added to fraBox's
            ' controls in the same way.
            lblErrorBitName.Item(i).Parent = fraBox
            lblErrorBitName.Item(i).AutoSize = lblErrorBitName.Item(0).AutoSize
            fraBox.Controls.Add(chkErrorBitName.Item(i))
            chkErrorBitName.Item(i).Parent = fraBox
            chkErrorBitName.Item(i).Size = chkErrorBitName.Item(0).Size
            chkErrorBitName.Item(i).CheckAlign = chkErrorBitName.Item(0).CheckAlign

            fraBox.Controls.Add(chkErrorBitName.Item(i))
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the value set reserved in Load. It first clears it, adds each available output's
    ''' nonzero value number, adds every nonzero parameter number in logical mode, and returns the
    ''' result of MakeSet.
    ''' </summary>
    Public Function MakeDigOutSet() As Boolean

        Dim i As Short
        Dim k As Short

        ClearSet(CShort(wDigOutSetNumber), False)
        For i = 0 To CShort(wNoOfOutputs - 1)
            If bDigOutAvailable(i) Then
                ' Zero marks an unassigned number and is never added to the set.
                If sOut(i).lOutputValueNumber <> 0 Then AddToSet(sOut(i).lOutputValueNumber, CShort(wDigOutSetNumber))
            End If
        Next
        If bDigIOLogicalMode Then
            For i = 0 To CShort(wNoOfOutputs - 1)
                If bDigOutAvailable(i) Then
                    With sOut(i)
                        For k = 0 To CShort(wNoOfParams - 1)
                            If .lOutputNumber(k) <> 0 Then AddToSet(.lOutputNumber(k), CShort(wDigOutSetNumber))
                        Next
                    End With
                End If
            Next
        End If
        MakeDigOutSet = MakeSet(CShort(wDigOutSetNumber))
        ' Set whatever MakeSet returned, so it marks that a build was attempted, not that it
        ' succeeded.
        bSetInit = True

    End Function
End Class
