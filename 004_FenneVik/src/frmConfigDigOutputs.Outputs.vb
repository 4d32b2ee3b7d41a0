Option Strict Off
Option Explicit On

Partial Friend Class frmConfigDigOutputs

#Region "Outputs of the unit"

    ''' <summary>Value of parameter lNumber in the table, 0 when the definition has none.</summary>
    Private Function DigOutParValue(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer
        If lNumber <= 0 Then Return 0
        lIndex = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 0
        Return CInt(sParams(lIndex).fValue)
    End Function

    ''' <summary>The text of parameter lNumber in the parameter selections ("number  name").</summary>
    Private Function DigOutParText(ByVal lNumber As Integer) As String
        Dim lIndex As Integer
        If lNumber <= 0 Then Return ""
        lIndex = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return CStr(lNumber)
        Return CStr(lNumber) & "  " & sParams(lIndex).sName
    End Function

    ''' <summary>
    ''' Sets up sOut from the channel table of the unit (sInOutChannel): output i takes its operands
    ''' from the assignment parameters lDigitalOutOutputStart + i * operands + k (the number of the
    ''' parameter, negative = inverted), the masks from lDigitalOutMaskStart likewise, the logic
    ''' (bit k-1 = OR for operand k, 128 = flash) from lDigitalOutLogicalStart + i and the
    ''' priorities (bit k) from lDigitalOutPriorStart + i. The CAN outputs follow with their own
    ''' start numbers. Online the values are read from the unit first. Sets
    ''' sInOutChannel.bDigitalOutInit when the unit has digital outputs, else sMessegText.
    ''' </summary>
    Private Sub InitDigitalOutputs()
        Dim i, k, j, wStride As Integer
        Dim lNumbers As New List(Of Integer)
        Try
            sMessegText = sLanguage(1484)
            With sInOutChannel
                wStride = Math.Max(CInt(.wMaxLogicalOperands), 1)
                If bDigIOLogicalMode Then
                    wNoOfParams = CShort(Math.Min(wStride, kMaxLogicalOperands))
                Else
                    wNoOfParams = 1
                End If
                bUseMask = (.lDigitalOutMaskStart > 0)
                bUsePrior = (.lDigitalOutPriorStart > 0)
                bUseFlash = bUsePrior
                wRealNoOfOutputs = If(.lDigitalOutOutputStart > 0, .wMaxDigitalOut, 0S)
                wStartIndexPEOut = wRealNoOfOutputs
                wStartIndexWagoOut = -1
                wNoOfOutputsWithPE = CShort(wRealNoOfOutputs + If(.bCanDigitalOutputs And .lCanDigitalOutOutputStart > 0, .wMaxCanDigitalOut, 0S))
                wNoOfOutputs = wNoOfOutputsWithPE
                If wNoOfOutputs <= 0 Then
                    .bDigitalOutInit = False
                    Exit Sub
                End If
                ReDim sOut(wNoOfOutputs - 1)
                ReDim bDigOutAvailable(wNoOfOutputs - 1)
                ReDim sCanDigOutTab(Math.Max(wNoOfOutputs - wRealNoOfOutputs, 1))
                For i = 0 To wNoOfOutputs - 1
                    sOut(i).Initialize()
                    If i < wRealNoOfOutputs Then
                        sOut(i).lAssignParamNumber = .lDigitalOutOutputStart + i * wStride
                        sOut(i).lAssignMaskNumber = If(bUseMask, .lDigitalOutMaskStart + i * wStride, 0)
                        sOut(i).lAssignOperationNumber = If(.lDigitalOutLogicalStart > 0, .lDigitalOutLogicalStart + i, 0)
                        sOut(i).lAssignPriorNumber = If(bUsePrior, .lDigitalOutPriorStart + i, 0)
                        sOut(i).wOutputRealNumber = CShort(i + 1)
                        bDigOutAvailable(i) = (.fDigitalOutExist Is Nothing OrElse i > UBound(.fDigitalOutExist) OrElse .fDigitalOutExist(i))
                    Else
                        j = i - wRealNoOfOutputs
                        sOut(i).bCanOutput = True
                        sOut(i).lAssignParamNumber = .lCanDigitalOutOutputStart + j * Math.Max(CInt(.wMaxCanLogicalOperands), 1)
                        sOut(i).lAssignMaskNumber = If(.lCanDigitalOutMaskStart > 0, .lCanDigitalOutMaskStart + j * Math.Max(CInt(.wMaxCanLogicalOperands), 1), 0)
                        sOut(i).lAssignOperationNumber = If(.lCanDigitalOutLogicalStart > 0, .lCanDigitalOutLogicalStart + j, 0)
                        sOut(i).lAssignPriorNumber = If(.lCanDigitalOutPriorStart > 0, .lCanDigitalOutPriorStart + j, 0)
                        sOut(i).wOutputRealNumber = CShort(j)
                        sCanDigOutTab(j) = " " & CStr(j \ 8 + 1) & ":" & CStr(j Mod 8 + 1)
                        bDigOutAvailable(i) = True
                    End If
                    ' Outputs whose assignment parameter the definition lacks are left out.
                    If GetParamIndexOfNumber(sOut(i).lAssignParamNumber) = 0 Then bDigOutAvailable(i) = False
                    For k = 0 To wNoOfParams - 1
                        lNumbers.Add(sOut(i).lAssignParamNumber + k)
                        If sOut(i).lAssignMaskNumber > 0 Then lNumbers.Add(sOut(i).lAssignMaskNumber + k)
                    Next k
                    lNumbers.Add(sOut(i).lAssignOperationNumber)
                    lNumbers.Add(sOut(i).lAssignPriorNumber)
                Next i
            End With
            If bOnline Then GetManyValues(lNumbers.Where(Function(n) n > 0 AndAlso GetParamIndexOfNumber(n) > 0).Distinct().ToArray())
            For i = 0 To wNoOfOutputs - 1
                With sOut(i)
                    .lAssignOperationValue = DigOutParValue(.lAssignOperationNumber)
                    .lAssignPriorValue = DigOutParValue(.lAssignPriorNumber)
                    .bOutputUse = False
                    For k = 0 To wNoOfParams - 1
                        Dim lValue As Integer = DigOutParValue(.lAssignParamNumber + k)
                        .bInvers(k) = (lValue < 0)
                        .lOutputNumber(k) = Math.Abs(lValue)
                        .sParameter(k) = DigOutParText(.lOutputNumber(k))
                        .lMaskValue(k) = If(.lAssignMaskNumber > 0, DigOutParValue(.lAssignMaskNumber + k), 0)
                        .bOperand(k) = (k > 0 AndAlso .lAssignOperationValue <> 128 AndAlso (.lAssignOperationValue And (1 << (k - 1))) <> 0)
                        .bPrior(k) = ((.lAssignPriorValue And (1 << k)) <> 0)
                        If .lOutputNumber(k) <> 0 Then .bOutputUse = True
                    Next k
                End With
            Next i
            If Not bDigOutAvailable.Any(Function(b) b) Then
                sInOutChannel.bDigitalOutInit = False
                Exit Sub
            End If
            ' The first control of each array is the pattern; these are the sizes the version
            ' change restores before the window is built again.
            If fraParam.Count > 0 Then
                wParamFraWidth = CShort(fraParam(0).Width)
                wParamFraLeft = CShort(fraParam(0).Left)
                wParamsFraWidth = CShort(fraParameters.Width)
            End If
            If cmbOp.Count > 0 Then wCmbOpLeft = CShort(cmbOp(0).Left)
            If fraSimple.Count > 0 Then
                wSimpleFraWidth = CShort(fraSimple(0).Width)
                wSimpleViewFraWidth = CShort(fraSimpleView.Width)
            End If
            If fraTestSimpleSel.Count > 0 Then wTestSimpleSelFraLeft = CShort(fraTestSimpleSel(0).Left)
            sMessegText = ""
            sInOutChannel.bDigitalOutInit = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            sInOutChannel.bDigitalOutInit = False
        End Try
    End Sub

#End Region

#Region "Controls of the outputs"

    ''' <summary>
    ''' A copy of oSource (the control with index 0 of its array) under oParent, moved by
    ''' (iDx, iDy) and named with index wIndex; the copy joins the array of the same name, and the
    ''' controls inside a frame are copied with it.
    ''' </summary>
    Private Function CloneItem(ByVal oSource As Control, ByVal oParent As Control, ByVal wIndex As Integer, ByVal iDx As Integer, ByVal iDy As Integer) As Control
        Dim oNew As Control = CType(Activator.CreateInstance(oSource.GetType()), Control)
        Dim sArray As String = ""
        oNew.Size = oSource.Size
        oNew.Location = New Point(oSource.Left + iDx, oSource.Top + iDy)
        oNew.Font = oSource.Font
        oNew.Text = oSource.Text
        oNew.BackColor = oSource.BackColor
        oNew.ForeColor = oSource.ForeColor
        oNew.Visible = oSource.Visible
        oNew.Enabled = oSource.Enabled
        oNew.Anchor = oSource.Anchor
        If TypeOf oSource Is PictureBox Then
            CType(oNew, PictureBox).Image = CType(oSource, PictureBox).Image
            CType(oNew, PictureBox).SizeMode = CType(oSource, PictureBox).SizeMode
        ElseIf TypeOf oSource Is ComboBox Then
            CType(oNew, ComboBox).DropDownStyle = CType(oSource, ComboBox).DropDownStyle
        ElseIf TypeOf oSource Is CheckBox Then
            CType(oNew, CheckBox).CheckAlign = CType(oSource, CheckBox).CheckAlign
            CType(oNew, CheckBox).Appearance = CType(oSource, CheckBox).Appearance
        ElseIf TypeOf oSource Is RadioButton Then
            CType(oNew, RadioButton).CheckAlign = CType(oSource, RadioButton).CheckAlign
        ElseIf TypeOf oSource Is Label Then
            CType(oNew, Label).AutoSize = CType(oSource, Label).AutoSize
            CType(oNew, Label).BorderStyle = CType(oSource, Label).BorderStyle
            CType(oNew, Label).TextAlign = CType(oSource, Label).TextAlign
        End If
        If oSource.Name.StartsWith("_") AndAlso oSource.Name.EndsWith("_0") Then
            sArray = oSource.Name.Substring(1, oSource.Name.Length - 3)
            oNew.Name = "_" & sArray & "_" & wIndex
        End If
        oParent.Controls.Add(oNew)
        oNew.BringToFront()
        For Each oChild As Control In oSource.Controls
            CloneItem(oChild, oNew, wIndex, 0, 0)
        Next
        If sArray <> "" Then
            ' The arrays are Friend WithEvents properties, so they are looked up with reflection.
            Dim oProperty As Reflection.PropertyInfo = Me.GetType().GetProperty(sArray, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
            If oProperty IsNot Nothing Then
                Dim oArray As Object = oProperty.GetValue(Me, Nothing)
                oArray.SetIndex(oNew, wIndex)
                WireItem(sArray, oNew)
            End If
        End If
        Return oNew
    End Function

    ''' <summary>The handlers Load connects for the controls with index 0.</summary>
    Private Sub WireItem(ByVal sArray As String, ByVal oControl As Control)
        Select Case sArray
            Case "chkInvSimple" : AddHandler CType(oControl, CheckBox).CheckStateChanged, AddressOf chkInvSimple_CheckStateChanged
            Case "chkInvert" : AddHandler CType(oControl, CheckBox).CheckStateChanged, AddressOf chkInvert_CheckStateChanged
            Case "chkPrior" : AddHandler CType(oControl, CheckBox).CheckStateChanged, AddressOf chkPrior_CheckStateChanged
            Case "chkTest" : AddHandler CType(oControl, CheckBox).CheckStateChanged, AddressOf chkTest_CheckStateChanged
            Case "chkTestSimple" : AddHandler CType(oControl, CheckBox).CheckStateChanged, AddressOf chkTestSimple_CheckStateChanged
            Case "cmbOp"
                AddHandler CType(oControl, ComboBox).SelectedIndexChanged, AddressOf cmbOp_SelectedIndexChanged
                AddHandler CType(oControl, ComboBox).KeyPress, AddressOf cmbOp_KeyPress
            Case "cmbParam"
                AddHandler CType(oControl, ComboBox).SelectedIndexChanged, AddressOf cmbParam_SelectedIndexChanged
                AddHandler CType(oControl, ComboBox).TextChanged, AddressOf cmbParam_TextChanged
                AddHandler CType(oControl, ComboBox).KeyPress, AddressOf cmbParam_KeyPress
                AddHandler CType(oControl, ComboBox).Leave, AddressOf cmbParam_Leave
            Case "cmbParamSimple"
                AddHandler CType(oControl, ComboBox).SelectedIndexChanged, AddressOf cmbParamSimple_SelectedIndexChanged
                AddHandler CType(oControl, ComboBox).TextChanged, AddressOf cmbParamSimple_TextChanged
                AddHandler CType(oControl, ComboBox).KeyPress, AddressOf cmbParamSimple_KeyPress
                AddHandler CType(oControl, ComboBox).Leave, AddressOf cmbParamSimple_Leave
            Case "cmdMask" : AddHandler CType(oControl, Button).Click, AddressOf cmdMask_Click
            Case "cmdMaskSimple" : AddHandler CType(oControl, Button).Click, AddressOf cmdMaskSimple_Click
            Case "optOutput" : AddHandler CType(oControl, RadioButton).CheckedChanged, AddressOf optOutput_CheckedChanged
        End Select
    End Sub

    ''' <summary>The parameters an output can follow, as items of a parameter selection (item 0 = none).</summary>
    Private Sub FillParamItems(ByVal oCombo As ComboBox, ByVal sItems As List(Of String))
        oCombo.Items.Clear()
        oCombo.Items.Add(sLanguage(1327))
        oCombo.Items.AddRange(sItems.ToArray())
    End Sub

    ''' <summary>
    ''' Builds the rows of the window: in the logical mode one option button (with test and lock
    ''' box) per output and one operand row per parameter, else one frame per output; fills the
    ''' parameter selections (lNumParamInList: item -> parameter number) and shows the
    ''' assignments.
    ''' </summary>
    Private Sub LoadItem()
        Dim i As Integer
        Dim sItems As New List(Of String)
        Dim lNumbers As New List(Of Integer) From {0}
        Try
            For Each oParam As Kommunikation.Parameter In sParams.Where(Function(p) p IsNot Nothing AndAlso p.lNumber > 0 AndAlso (p.bBit Or sGovernor.bBitCollectionAllPar)).OrderBy(Function(p) p.lNumber)
                sItems.Add(DigOutParText(oParam.lNumber))
                lNumbers.Add(oParam.lNumber)
            Next
            lNumParamInList = lNumbers.ToArray()

            If bDigIOLogicalMode Then
                Dim iStep As Integer = optOutput(0).Height + 4
                For i = 1 To wNoOfOutputs - 1
                    For Each oSource As Control In New Control() {optOutput(0), imgActivOut(0), imgInactivOut(0), chkTest(0), chkTestSel(0)}
                        CloneItem(oSource, fraOutputs, i, 0, i * iStep)
                    Next
                Next i
                fraOutputs.Height = Math.Max(fraOutputs.Height, wNoOfOutputs * iStep)
                VScrollA.Visible = (wNoOfOutputs > kMaxScrollOutputs)
                VScrollA.Maximum = Math.Max(wNoOfOutputs - kMaxScrollOutputs, 0) + VScrollA.LargeChange - 1
                fraScrollOutputs.Height = Math.Min(wNoOfOutputs, kMaxScrollOutputs) * iStep + 6
                fraAllOutputs.Height = fraScrollOutputs.Top + fraScrollOutputs.Height + 8

                Dim iParamStep As Integer = fraParam(0).Height + 4
                For i = 1 To wNoOfParams - 1
                    CloneItem(fraParam(0), fraParameters, i, 0, i * iParamStep)
                    CloneItem(chkPrior(0), fraParameters, i, 0, i * iParamStep)
                    Dim oOp As Control = CloneItem(cmbOp(0), fraParameters, i, 0, 0)
                    oOp.Location = New Point(Math.Max(fraParam(0).Left - oOp.Width - 4, 2), fraParam(i).Top + (fraParam(i).Height - oOp.Height) \ 2)
                    lblNumber(i).Text = CStr(i + 1)
                Next i
                fraParameters.Height = Math.Max(fraParameters.Height, fraParam(0).Top + wNoOfParams * iParamStep + 8)
                fraParameters.Height = Math.Max(fraParameters.Height, fraAllOutputs.Height)
                For i = 0 To wNoOfParams - 1
                    FillParamItems(cmbParam(i), sItems)
                    cmdMask(i).Visible = bUseMask
                    chkPrior(i).Visible = False
                Next i
                lblPrior.Visible = False
                For i = 0 To wNoOfOutputs - 1
                    optOutput(i).Visible = bDigOutAvailable(i)
                    chkTest(i).Visible = False
                    chkTestSel(i).Visible = bDigOutAvailable(i)
                    imgActivOut(i).Visible = False
                    imgInactivOut(i).Visible = bDigOutAvailable(i)
                Next i
            Else
                Dim iStep As Integer = fraSimple(0).Height - 8
                ' The list and its pattern row are shown before the row is copied, so that the
                ' copies show the parts the pattern shows.
                fraSimpleView.Visible = True
                fraSimple(0).Visible = True
                For i = 1 To wNoOfOutputs - 1
                    CloneItem(fraSimple(0), fraSimpleView, i, 0, i * iStep)
                Next i
                fraSimpleView.Height = Math.Max(fraSimpleView.Height, wNoOfOutputs * iStep + 8)
                VScrollSimple.Visible = (wNoOfOutputs > kMaxScrollOutputs)
                VScrollSimple.Maximum = Math.Max(wNoOfOutputs - kMaxScrollOutputs, 0) + VScrollSimple.LargeChange - 1
                fraScrollSimpleOutputs.Height = Math.Min(wNoOfOutputs, kMaxScrollOutputs) * iStep + 10
                fraSimpleAllOutputs.Height = fraScrollSimpleOutputs.Top + fraScrollSimpleOutputs.Height + 4
                For i = 0 To wNoOfOutputs - 1
                    FillParamItems(cmbParamSimple(i), sItems)
                    fraSimple(i).Visible = bDigOutAvailable(i)
                    cmdMaskSimple(i).Visible = bUseMask
                    cmdMaskSimple(i).Enabled = False
                    chkInvSimple(i).CheckState = If(sOut(i).bInvers(0), CheckState.Checked, CheckState.Unchecked)
                    chkInvSimple(i).Enabled = False
                    chkTestSimple(i).Visible = False
                    imgActiv(i).Visible = False
                Next i
            End If
            If bUseFlash And wNoOfOutputs > 0 Then
                If sOut(0).lAssignOperationValue = 128 Then optFlash.Checked = True Else optLogic.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Test and masks"

    ''' <summary>
    ''' The outputs can be tested online on units with hardware test: an output under test follows a
    ''' parameter that is always 1 (a parameter whose range is fixed to 1) or none (0 = off).
    ''' </summary>
    Private Sub TestAvailable()
        lTestParamNumberLow = 0
        lTestParamNumberHigh = 0
        For Each oParam As Kommunikation.Parameter In sParams
            If oParam IsNot Nothing AndAlso oParam.lNumber > 0 AndAlso oParam.fParMin = 1 AndAlso oParam.fParMax = 1 Then
                lTestParamNumberHigh = oParam.lNumber
                Exit For
            End If
        Next
        bTestAvailable = bOnline And sProperties.bHardwareTest And lTestParamNumberHigh > 0
        chkTestActiv.Enabled = bTestAvailable And bFullAccess
    End Sub

    ''' <summary>
    ''' Writes the assignments for the test state: with test on, every output that is not locked
    ''' (test lock box) follows no parameter (off, its other operands cleared); with test off,
    ''' every output gets its configured operands back.
    ''' </summary>
    Private Sub SetParamNumber()
        Dim i, k As Integer
        Dim bLocked As Boolean
        If sOut Is Nothing Then Exit Sub
        For i = 0 To wNoOfOutputs - 1
            If Not bDigOutAvailable(i) Then Continue For
            If bTestOutput Then
                bLocked = If(bDigIOLogicalMode, chkTestSel(i).CheckState = CheckState.Checked, chkTestSelSimple(i).CheckState = CheckState.Checked)
                If bLocked Then Continue For
                For k = 0 To wNoOfParams - 1
                    SetValue(sOut(i).lAssignParamNumber + k, If(k = 0, lTestParamNumberLow, 0), Me.Handle.ToInt32)
                Next k
                If bDigIOLogicalMode Then chkTest(i).CheckState = CheckState.Unchecked Else chkTestSimple(i).CheckState = CheckState.Unchecked
            Else
                For k = 0 To wNoOfParams - 1
                    SetDigitalOutNo(CShort(i), CShort(k))
                Next k
            End If
        Next i
    End Sub

    ''' <summary>
    ''' A mask (which bits of the parameter switch the output) applies to operand wIndex of output
    ''' wOutput when the unit has masks and the operand's parameter is a hex (bit) parameter. The
    ''' mask button follows; returns whether it is enabled.
    ''' </summary>
    Private Function CheckMaskEnabled(ByVal wOutput As Integer, ByVal wIndex As Integer) As Boolean
        Dim bEnabled As Boolean = False
        Dim lIndex As Integer
        If bUseMask AndAlso sOut IsNot Nothing AndAlso wOutput >= 0 AndAlso wOutput <= UBound(sOut) Then
            lIndex = If(sOut(wOutput).lOutputNumber(wIndex) > 0, GetParamIndexOfNumber(sOut(wOutput).lOutputNumber(wIndex)), 0)
            bEnabled = (lIndex > 0 AndAlso sParams(lIndex).bHexValue) And Not bTestOutput
        End If
        If bDigIOLogicalMode Then
            If wIndex < cmdMask.Count Then cmdMask(wIndex).Enabled = bEnabled
        Else
            If wOutput < cmdMaskSimple.Count Then cmdMaskSimple(wOutput).Enabled = bEnabled
        End If
        Return bEnabled
    End Function

#End Region

#Region "CAN outputs"

    ''' <summary>
    ''' A CAN output can be used only while its in/out module is there (bCanDigitalOutExist). A
    ''' used CAN output without module is a configuration error: its number goes into sErrOutNum
    ''' and the timer reports it once.
    ''' </summary>
    Private Sub CheckPEOutInit()
        Dim i, j As Integer
        bPEConfigErr = False
        sErrOutNum = ""
        If sOut Is Nothing Then Exit Sub
        For i = wStartIndexPEOut To wNoOfOutputs - 1
            If Not sOut(i).bCanOutput Then Continue For
            j = i - wStartIndexPEOut
            sOut(i).bCanOutInit = (sInOutChannel.bCanDigitalOutExist Is Nothing OrElse j > UBound(sInOutChannel.bCanDigitalOutExist) OrElse sInOutChannel.bCanDigitalOutExist(j))
            If Not sOut(i).bCanOutInit And sOut(i).bOutputUse Then
                bPEConfigErr = True
                sErrOutNum &= If(sErrOutNum = "", "", ", ") & sLanguage(466) & sCanDigOutTab(j)
            End If
        Next i
        bConfigErr = bPEConfigErr
        If bConfigErr Then tmrConfigDigOut.Enabled = True
    End Sub

    ''' <summary>After going online the in/out modules may have changed: the CAN outputs are checked again.</summary>
    Private Sub CheckPEListChanged(ByVal wMode As Short)
        CheckPEOutInit()
    End Sub

#End Region

End Class
