Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Friend Class frmConfigSwitchFunctions

    ''' <summary>
    ''' Parameters of switch function S beside its input assignment S + 2000 (lSetParamStart..Stop):
    ''' the state of the function is S itself, the communication input, its type, the in/out module
    ''' type and the broken wire detection follow in steps of 1000 above the assignment. A function
    ''' whose definition lacks one of them offers that part of the configuration not.
    ''' </summary>
    Private Const kSwitchValueOffset As Integer = -2000
    ''' <summary>
    ''' With an assignment number of 2810, these offsets give the communication input at 3810, its
    ''' type at 5810, the module type at 6810 and the broken wire detection at 7810. The state lies
    ''' at 810 through kSwitchValueOffset.
    ''' </summary>
    Private Const kCommInputOffset As Integer = 1000
    Private Const kCommTypeOffset As Integer = 3000
    Private Const kPESubTypeOffset As Integer = 4000
    Private Const kBrokenWireOffset As Integer = 5000

    ''' <summary>Texts of the configuration error bits (kDINumErr..kBWDErr) in txtErr.</summary>
    Private ReadOnly sSwitchErrText() As String = {"Input number", "Analogue input number", "Communication input number", "Communication type", "No communication type", "Inversion", "Input used twice", "Broken wire detection"}

#Region "Parameter values"

    ''' <summary>
    ''' A number of zero or below counts as absent and is never looked up. An index of 0 therefore
    ''' always means the definition has no such parameter.
    ''' </summary>
    Private Function SwParIndex(ByVal lNumber As Integer) As Integer
        If lNumber <= 0 Then Return 0
        Return GetParamIndexOfNumber(lNumber)
    End Function

    ''' <summary>
    ''' An absent parameter reads as 0, so a missing part of a switch function behaves like one that
    ''' is not configured. CInt rounds fValue to the nearest whole number.
    ''' </summary>
    Private Function SwParValue(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer = SwParIndex(lNumber)
        If lIndex = 0 Then Return 0
        Return CInt(sParams(lIndex).fValue)
    End Function

    ''' <summary>
    ''' Fields of sSwitchConf hold either a parameter number the definition really has, or 0 for
    ''' none. Later code tests them with "&gt; 0".
    ''' </summary>
    Private Function SwParNumber(ByVal lNumber As Integer) As Integer
        Return If(SwParIndex(lNumber) > 0, lNumber, 0)
    End Function

#End Region

#Region "Switch table"

    ''' <summary>
    ''' Collects the switch functions of the parameter ranges lSetParamStart..lSetParamStop (the
    ''' assignment parameters the definition has) into sSwitchConf and reads their configuration.
    ''' Returns the number of switch functions.
    ''' </summary>
    Private Function BuildSwitchs() As Short
        Dim lNumber As Integer
        Dim wCount As Integer = 0
        ' sSwitchConf keeps one default element even when no function is found. wSwitchCount, not
        ' the array length, is the count that callers check.
        ReDim sSwitchConf(0)
        For wRange As Integer = 0 To UBound(lSetParamStart)
            For lNumber = lSetParamStart(wRange) To lSetParamStop(wRange)
                ' Gaps in a range are skipped. Only numbers the definition has become switch
                ' functions, so a range of 50 numbers with 12 defined ones yields 12 entries.
                If SwParIndex(lNumber) = 0 Then Continue For
                ReDim Preserve sSwitchConf(wCount)
                With sSwitchConf(wCount)
                    .lInputParamNum = lNumber
                    .lSwitchValueNum = SwParNumber(lNumber + kSwitchValueOffset)
                    ' Without its own state parameter, the assignment itself is shown and polled
                    ' as the state.
                    If .lSwitchValueNum = 0 Then .lSwitchValueNum = lNumber
                    .lCommInputParamNum = SwParNumber(lNumber + kCommInputOffset)
                    .lCommTypeParamNum = SwParNumber(lNumber + kCommTypeOffset)
                    .lPESubTypeParamNum = SwParNumber(lNumber + kPESubTypeOffset)
                    .lBrokenWireEnableParamNum = SwParNumber(lNumber + kBrokenWireOffset)
                    ' Only the function at 2810 can have this option, and only when 4810 exists.
                    ' ShowSwitchIn reads 4810 to choose between the two optStopImpOrSw buttons.
                    .bStopSwitchExist = (lNumber = 2810 AndAlso SwParIndex(4810) > 0)
                End With
                wCount += 1
            Next lNumber
        Next wRange
        ' The count is stored before the early return, so a definition without switch functions
        ' leaves wSwitchCount at 0 and the availability flags untouched.
        wSwitchCount = CShort(wCount)
        If wCount = 0 Then Return 0
        bSwitchOverDI = (sInOutChannel.wMaxDigitalIn > 0 Or sInOutChannel.bSwitchOverPE)
        ' Switching over communication needs the configuration flag and at least one function that
        ' has both the communication input and the type parameter.
        bSwitchOverComm = bSwitchOverCommConfig AndAlso sSwitchConf.Any(Function(s) s.lCommInputParamNum > 0 And s.lCommTypeParamNum > 0)
        bBWDAvailable = sSwitchConf.Any(Function(s) s.lBrokenWireEnableParamNum > 0)
        ' The internal broken wire option is offered only when some function has the enable
        ' parameter and the governor reports detection on board.
        bBWDInternAvailable = bBWDAvailable And sGovernor.bBrokenWireDetectionOnBoard
        ReadSwitchConf()
        Return CShort(wCount)
    End Function

    ''' <summary>Reads the configuration of every switch function (online from the unit) into sSwitchConf.</summary>
    Private Sub ReadSwitchConf()
        ' All parameter numbers of all functions go into one list. Zeros are dropped and
        ' duplicates removed, for example a state that fell back to the assignment number. Online,
        ' one GetManyValues call then fetches each number once. Offline, the values already in
        ' sParams are used.
        Dim lNumbers As New List(Of Integer)
        For Each oSwitch As SwitchStructur In sSwitchConf
            lNumbers.AddRange(New Integer() {oSwitch.lInputParamNum, oSwitch.lSwitchValueNum, oSwitch.lCommInputParamNum, oSwitch.lCommTypeParamNum, oSwitch.lPESubTypeParamNum, oSwitch.lBrokenWireEnableParamNum})
        Next
        If bOnline Then GetManyValues(lNumbers.Where(Function(n) n > 0).Distinct().ToArray())
        For i As Integer = 0 To UBound(sSwitchConf)
            With sSwitchConf(i)
                Dim lInput As Integer = SwParValue(.lInputParamNum)
                ' The assignment names a digital input, or an analogue input above the digital
                ' ones; negative = inverted.
                .bDigInSwitchFunct = (lInput <> 0 And Math.Abs(lInput) <= sInOutChannel.wMaxDigitalIn)
                ' With 8 digital inputs, an assignment of -10 is not digital. It becomes analogue
                ' input 10 with bInvertAI set, provided analogue switching is available; otherwise
                ' neither flag is set.
                .bAnInSwitchFunct = (lInput <> 0 And Not .bDigInSwitchFunct And sInOutChannel.bSwitchOverAI)
                ' wInputNum holds the plain number in both cases. Analogue numbers continue above
                ' the digital ones, so a number identifies one input.
                .wInputNum = CShort(Math.Abs(lInput))
                .bInvertDI = (lInput < 0 And .bDigInSwitchFunct)
                .bInvertAI = (lInput < 0 And .bAnInSwitchFunct)
                Dim lComm As Integer = SwParValue(.lCommInputParamNum)
                .wCommInputNum = CShort(Math.Abs(lComm))
                ' The communication input follows the same sign rule: a negative value means
                ' inverted.
                .bInvertCommInput = (lComm < 0)
                .wCommType = CShort(SwParValue(.lCommTypeParamNum))
                .wPEIndex = CShort(SwParValue(.lPESubTypeParamNum))
                ' A communication input counts only when both its number and its type are above 0.
                .bCommInSwitchFunct = (.wCommInputNum > 0 And .wCommType > 0)
                .bSwitchFunctOverDigIn = .bDigInSwitchFunct Or .bAnInSwitchFunct
                .bSwitchFunctOverComm = .bCommInSwitchFunct
                ' Any nonzero value of the enable parameter switches broken wire detection on.
                .bBrokenWireDetection = (SwParValue(.lBrokenWireEnableParamNum) <> 0)
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Sets up the switch list: state (LED and raw value), name, input, and with communication
    ''' inputs the operation, communication input and its type; the hidden Index column keeps the
    ''' position in sSwitchConf. Rows start below the caption and filter rows (lRowOffset).
    ''' </summary>
    Private Sub SwitchListbuild()
        ' Columns are built from the available features. "Value" stays column 0 because Cols.Fixed
        ' is 0. The LED image and the raw value of ShowSwitchValue are written there.
        Dim lCols As New List(Of String) From {"Value", "Name"}
        If bSwitchOverDI Or sInOutChannel.bSwitchOverAI Then lCols.Add("DI No.")
        If bSwitchOverComm Then
            If bSwitchOverDI Then lCols.Add("Op")
            ' The count before the two Add calls is the position the "Komm DI No." column will
            ' take.
            wPESubItemNo = CShort(lCols.Count)
            lCols.Add("Komm DI No.")
            lCols.Add("Komm DI Type")
            CommTypeList()
        End If
        lCols.Add("Index")
        With FlxGrd
            .BeginUpdate()
            .Cols.Count = lCols.Count
            .Cols.Fixed = 0
            For i As Integer = 0 To lCols.Count - 1
                .Cols(i).Name = lCols(i)
                .Cols(i).Caption = lCols(i)
            Next i
            ' The hidden Index column links each row to its entry in sSwitchConf. ShowSwitchState
            ' and ShowSwitchValue read it instead of trusting the row position.
            .Cols("Index").Visible = False
            .Rows.Fixed = 1
            .Rows.Count = lRowOffset + wSwitchCount
            For i As Integer = 0 To wSwitchCount - 1
                Dim lIndex As Integer = SwParIndex(sSwitchConf(i).lSwitchValueNum)
                .Item(i + lRowOffset, .Cols("Name").Index) = If(lIndex > 0, sParams(lIndex).sName, CStr(sSwitchConf(i).lSwitchValueNum))
                .Item(i + lRowOffset, .Cols("Index").Index) = i
                ' UserData 0 matches the offline state of ShowSwitchValue. The first online pass
                ' therefore sees a change and sets the LED.
                .Rows(i + lRowOffset).UserData = 0
                .SetCellImage(i + lRowOffset, 0, myLEDs("gray"))
            Next i
            .EndUpdate()
        End With
        ' At this point only the communication type is checked. The full CheckConfiguration runs
        ' in NewInitSwitchState.
        For i As Short = 0 To wSwitchCount - 1
            CheckChannelCommType(i)
            ShowSwitchState(i)
        Next i
        lMinWindowHeight = fraConfig.Top + fraConfig.Height + 40
    End Sub

    ''' <summary>The configuration was changed elsewhere: read it again and renew the list and the selected switch.</summary>
    Private Sub NewInitSwitchState()
        If sSwitchConf Is Nothing OrElse wSwitchCount = 0 Then Exit Sub
        ' The previous bInit is restored rather than cleared, so a call made during an outer
        ' initialisation leaves it set.
        Dim bOldInit As Boolean = bInit
        bInit = True
        ReadSwitchConf()
        For i As Short = 0 To wSwitchCount - 1
            ' CheckConfiguration rebuilds wErrCode from scratch before ShowSwitchState shows the
            ' row.
            CheckConfiguration(i)
            ShowSwitchState(i)
        Next i
        bInit = bOldInit
        ShowSwitchIn()
        ErrListShow()
        ShowSwitchValue()
    End Sub

    ''' <summary>The list row of switch wEntry: input, operation and communication input with type.</summary>
    Private Sub ShowSwitchState(ByVal wEntry As Short)
        ' FindRow searches the Index column from the first data row, so the row is found whatever
        ' its position. A missing row returns -1 and nothing is written.
        Dim lRow As Integer = FlxGrd.FindRow(wEntry, lRowOffset, FlxGrd.Cols("Index").Index, False)
        If lRow < 0 Then Exit Sub
        With sSwitchConf(wEntry)
            If FlxGrd.Cols.Contains("DI No.") Then
                ' Inverted inputs are shown with a leading minus, for example "-3". Input 0 leaves
                ' the cell empty.
                FlxGrd(lRow, FlxGrd.Cols("DI No.").Index) = If(.wInputNum > 0, If(.bInvertDI Or .bInvertAI, "-", "") & CStr(.wInputNum), "")
            End If
            If bSwitchOverComm Then
                ' The operation text appears only when the function switches over both an input
                ' and communication.
                If FlxGrd.Cols.Contains("Op") Then FlxGrd(lRow, FlxGrd.Cols("Op").Index) = If(.bSwitchFunctOverDigIn And .bSwitchFunctOverComm, sLanguage(671), "")
                FlxGrd(lRow, FlxGrd.Cols("Komm DI No.").Index) = If(.wCommInputNum > 0, If(.bInvertCommInput, "-", "") & CStr(.wCommInputNum), "")
                ' A type outside 1..UBound(sCommTypes) shows an empty cell.
                FlxGrd(lRow, FlxGrd.Cols("Komm DI Type").Index) = If(.wCommType > 0 And .wCommType <= UBound(sCommTypes), sCommTypes(.wCommType).sTypeName, "")
            End If
        End With
        ShowConfigErr(wEntry)
    End Sub

    ''' <summary>
    ''' The state of every switch function (online): LED green while the function is active, and
    ''' the raw value of the selected one.
    ''' </summary>
    Private Sub ShowSwitchValue()
        If sSwitchConf Is Nothing OrElse wSwitchCount = 0 Then Exit Sub
        For i As Integer = 0 To wSwitchCount - 1
            Dim lRow As Integer = i + lRowOffset
            If lRow >= FlxGrd.Rows.Count Then Exit For
            ' The list position is read back from the grid, so the LED and value land on the row
            ' that belongs to that function.
            Dim wIndex As Integer = CInt(FlxGrd(lRow, FlxGrd.Cols("Index").Index))
            Dim lIndex As Integer = SwParIndex(sSwitchConf(wIndex).lSwitchValueNum)
            Dim bActive As Boolean = bOnline AndAlso lIndex > 0 AndAlso sParams(lIndex).fValue <> 0
            ' States are 0 offline, 1 inactive and 2 active. The image is set only when the state
            ' stored in UserData changes, not on every timer tick.
            Dim iState As Integer = If(Not bOnline, 0, If(bActive, 2, 1))
            If FlxGrd.Rows(lRow).UserData Is Nothing OrElse CInt(FlxGrd.Rows(lRow).UserData) <> iState Then
                FlxGrd.Rows(lRow).UserData = iState
                FlxGrd.SetCellImage(lRow, 0, myLEDs(If(bActive, "green", "gray")))
            End If
            ' Offline the value cell is not written, so it keeps the last value shown.
            If bOnline And lIndex > 0 Then FlxGrd(lRow, 0) = GetParamFormat(lIndex, sParams(lIndex).fValue)
        Next i
        ' wSwitchIndex must lie within sSwitchConf. The unit is shown even offline, and only the
        ' value is blanked.
        Dim lSelected As Integer = SwParIndex(sSwitchConf(wSwitchIndex).lSwitchValueNum)
        lblRohwertValue.Text = If(bOnline And lSelected > 0, GetParamFormat(lSelected, sParams(lSelected).fValue), "")
        lblRohwertUnit.Text = If(lSelected > 0, sParams(lSelected).sUnit, "")
    End Sub

#End Region

#Region "Selected switch"

    ''' <summary>Items 0..wMax of an input selection (0 = no input).</summary>
    Private Sub FillInputNumbers(ByVal oCombo As ComboBox, ByVal wMin As Integer, ByVal wMax As Integer, ByVal wSelected As Integer)
        oCombo.Items.Clear()
        oCombo.Items.Add(New Comboboxstructur With {.sListName = "0", .lItemdata = 0})
        ' Item 0 always comes first, and the range starts at 1 at the earliest, so 0 never appears
        ' twice. wMin 9 and wMax 12 give 0, 9, 10, 11, 12. When wMax is below wMin, only 0 is
        ' offered.
        For i As Integer = Math.Max(wMin, 1) To wMax
            oCombo.Items.Add(New Comboboxstructur With {.sListName = CStr(i), .lItemdata = i})
        Next i
        ' A selected number that is not in the list falls back to item 0.
        oCombo.SelectedIndex = 0
        For i As Integer = 0 To oCombo.Items.Count - 1
            If CType(oCombo.Items(i), Comboboxstructur).lItemdata = wSelected Then oCombo.SelectedIndex = i
        Next i
    End Sub

    ''' <summary>Shows the configuration of switch wSwitchIndex in the frames on the right.</summary>
    Private Sub ShowSwitchIn()
        Dim bOldInit As Boolean = bInit
        If sSwitchConf Is Nothing OrElse wSwitchCount = 0 Then Exit Sub
        ' bInit stays raised while the controls are filled. Finally restores it even if filling
        ' throws.
        bInit = True
        Try
            With sSwitchConf(wSwitchIndex)
                fraSwitchFunction(0).Visible = bSwitchOverDI
                If bSwitchOverDI Then
                    ' The highest digital input is the first entry of wPEDigIn when that array has
                    ' entries, otherwise wMaxDigitalIn. CheckConfiguration uses the same limit.
                    FillInputNumbers(cmbSwitchInNum(0), 1, If(wPEDigIn IsNot Nothing AndAlso wPEDigIn.Length > 0, wPEDigIn(0), sInOutChannel.wMaxDigitalIn), If(.bDigInSwitchFunct, .wInputNum, 0))
                    chkSwitchInvert(0).CheckState = If(.bInvertDI, CheckState.Checked, CheckState.Unchecked)
                End If
                fraSwitchFunction(2).Visible = sInOutChannel.bSwitchOverAI
                If sInOutChannel.bSwitchOverAI Then
                    ' With 8 digital and 4 analogue inputs, the choice is 9..12. The analogue
                    ' number is used as stored.
                    FillInputNumbers(cmbSwitchInNum(2), sInOutChannel.wMaxDigitalIn + 1, sInOutChannel.wMaxDigitalIn + sInOutChannel.wMaxAnalogIn, If(.bAnInSwitchFunct, .wInputNum, 0))
                    chkSwitchInvert(2).CheckState = If(.bInvertAI, CheckState.Checked, CheckState.Unchecked)
                End If
                fraSwitchFunction(1).Visible = bSwitchOverComm And .lCommInputParamNum > 0
                If bSwitchOverComm And .lCommInputParamNum > 0 Then
                    ' Item 0 stays selected when no item carries the stored type.
                    cmbCommType.SelectedIndex = 0
                    For i As Integer = 0 To cmbCommType.Items.Count - 1
                        If CType(cmbCommType.Items(i), Comboboxstructur).lItemdata = .wCommType Then cmbCommType.SelectedIndex = i
                    Next i
                    Dim wMin As Integer = 1
                    Dim wMax As Integer = 0
                    ' Type 2 takes its highest number from GetCanPEInOut for the selected module
                    ' type, with the lowest at 1. Other valid types use their sCommTypes range. An
                    ' unknown type leaves wMax 0, so only 0 is offered.
                    If .wCommType = 2 Then
                        wMax = GetCanPEInOut(eCanPEInOut.eCanPEHwSchalter, .wPEIndex)
                    ElseIf .wCommType > 0 And .wCommType <= UBound(sCommTypes) Then
                        wMin = sCommTypes(.wCommType).wMinInputNumber
                        wMax = sCommTypes(.wCommType).wMaxInputNumber
                    End If
                    FillInputNumbers(cmbSwitchInNum(1), wMin, wMax, .wCommInputNum)
                    chkSwitchInvert(1).CheckState = If(.bInvertCommInput, CheckState.Checked, CheckState.Unchecked)
                    cmbPEType.Visible = (.wCommType = 2)
                    lblPESubType.Visible = (.wCommType = 2)
                    ' If no module type matches wPEIndex, cmbPEType keeps its previous selection.
                    For i As Integer = 0 To cmbPEType.Items.Count - 1
                        If CType(cmbPEType.Items(i), Comboboxstructur).lItemdata = .wPEIndex Then cmbPEType.SelectedIndex = i
                    Next i
                End If
                ' At most one of the two check boxes is visible, and both carry the same value.
                chkBrokenWireDetection.Visible = (.lBrokenWireEnableParamNum > 0 And Not bBWDInternAvailable)
                chkBrokenWireDetectionIntern.Visible = (.lBrokenWireEnableParamNum > 0 And bBWDInternAvailable)
                chkBrokenWireDetection.Checked = .bBrokenWireDetection
                chkBrokenWireDetectionIntern.Checked = .bBrokenWireDetection
                optStopImpOrSw(0).Visible = .bStopSwitchExist
                optStopImpOrSw(1).Visible = .bStopSwitchExist
                ' A nonzero 4810 selects button 1, and zero selects button 0.
                If .bStopSwitchExist Then optStopImpOrSw(If(SwParValue(4810) <> 0, 1, 0)).Checked = True
                fraReferenceValues.Visible = .bAnInSwitchFunct
                fraErrorLimits.Visible = .bAnInSwitchFunct
                lChannelValueNo = 0
                If .bAnInSwitchFunct AndAlso sInOutChannel.lAnalogInTab IsNot Nothing Then
                    ' Input 10 with 8 digital inputs gives channel 1 of lAnalogInTab. A channel
                    ' outside the table leaves lChannelValueNo at 0.
                    Dim wChannel As Integer = .wInputNum - sInOutChannel.wMaxDigitalIn - 1
                    If wChannel >= 0 And wChannel <= UBound(sInOutChannel.lAnalogInTab) Then lChannelValueNo = sInOutChannel.lAnalogInTab(wChannel)
                End If
            End With
            bStartSwitchSet = False
        Finally
            bInit = bOldInit
        End Try
    End Sub

#End Region

#Region "Configuration errors"

    ''' <summary>
    ''' The communication input of switch wEntry must use an active type and lie within the input
    ''' range of that type (kNoTypeErr, kTypeErr, kCommNumErr).
    ''' </summary>
    Private Sub CheckChannelCommType(ByVal wEntry As Short)
        With sSwitchConf(wEntry)
            ' Only the three communication bits are cleared first. The input, duplicate and broken
            ' wire bits set by CheckConfiguration survive.
            .wErrCode = CShort(.wErrCode And Not ((1 << kTypeErr) Or (1 << kNoTypeErr) Or (1 << kCommNumErr)))
            ' With communication switching off or no communication input, the function ends with
            ' the three bits cleared.
            If Not bSwitchOverComm Or .wCommInputNum = 0 Then Exit Sub
            ' The checks run in order and set at most one bit. OrElse stops an out-of-range type
            ' before sCommTypes is indexed.
            If .wCommType <= 0 Then
                .wErrCode = CShort(.wErrCode Or (1 << kNoTypeErr))
            ElseIf .wCommType > UBound(sCommTypes) OrElse Not sCommTypes(.wCommType).bProtocolActiv Then
                .wErrCode = CShort(.wErrCode Or (1 << kTypeErr))
            ElseIf Not InputNumConformToType(.wCommInputNum, .wCommType, .wPEIndex) Then
                .wErrCode = CShort(.wErrCode Or (1 << kCommNumErr))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks switch wIndex: the input must exist (kDINumErr, kAINumErr), no other function may use
    ''' the same input (kDoubleErr), broken wire detection needs an input (kBWDErr), and the
    ''' communication input (CheckChannelCommType). The list row shows the result.
    ''' </summary>
    Private Sub CheckConfiguration(ByVal wIndex As Short)
        If sSwitchConf Is Nothing OrElse wIndex > UBound(sSwitchConf) Then Exit Sub
        Dim wMaxDI As Integer = If(wPEDigIn IsNot Nothing AndAlso wPEDigIn.Length > 0, wPEDigIn(0), sInOutChannel.wMaxDigitalIn)
        With sSwitchConf(wIndex)
            ' All bits are cleared, and CheckChannelCommType below adds the communication bits
            ' back.
            .wErrCode = 0
            Dim lInput As Integer = Math.Abs(SwParValue(.lInputParamNum))
            ' With 8 digital and 4 analogue inputs, numbers up to 12 pass, and 13 sets kAINumErr.
            ' Without analogue switching the limit is 8, so 9 sets kDINumErr.
            If lInput > wMaxDI + If(sInOutChannel.bSwitchOverAI, sInOutChannel.wMaxAnalogIn, 0) Then
                .wErrCode = CShort(.wErrCode Or (1 << If(lInput > wMaxDI And sInOutChannel.bSwitchOverAI, kAINumErr, kDINumErr)))
            End If
            ' Only wInputNum is compared; communication inputs are not. When each of two functions
            ' using input 5 is checked, each gets kDoubleErr.
            If .wInputNum > 0 Then
                For i As Integer = 0 To UBound(sSwitchConf)
                    If i <> wIndex AndAlso sSwitchConf(i).wInputNum = .wInputNum Then .wErrCode = CShort(.wErrCode Or (1 << kDoubleErr))
                Next i
            End If
            ' Broken wire detection without an assigned input is flagged.
            If .bBrokenWireDetection And .wInputNum = 0 Then .wErrCode = CShort(.wErrCode Or (1 << kBWDErr))
        End With
        CheckChannelCommType(wIndex)
        ShowConfigErr(wIndex)
    End Sub

    ''' <summary>The configuration errors of the selected switch, one per line.</summary>
    Private Sub ErrListShow()
        Dim sLines As New List(Of String)
        If sSwitchConf IsNot Nothing AndAlso wSwitchIndex <= UBound(sSwitchConf) Then
            ' Bit k maps to sSwitchErrText(k), so the order of the bit constants must match the
            ' order of the texts.
            For k As Integer = 0 To kMaxError - 1
                If (sSwitchConf(wSwitchIndex).wErrCode And (1 << k)) <> 0 Then sLines.Add(sSwitchErrText(k))
            Next k
        End If
        txtErr.Text = String.Join(vbCrLf, sLines)
        ' The error frame is hidden when the selected switch has no error.
        fraErr.Visible = (sLines.Count > 0)
    End Sub

#End Region

    ''' <summary>
    ''' The in/out module types with switch inputs ([PEModules] of the definition): wPENodeType and
    ''' the module type selection; bSwitchCanPENodes when there is any.
    ''' </summary>
    Private Sub GetCanPEParam()
        Dim lTypes As New List(Of Integer)
        For Each wType As Short In modCommModule.sPEModuleTypes.Keys
            ' A module type is kept only if it has at least one switch input.
            If GetCanPEInOut(eCanPEInOut.eCanPEHwSchalter, wType) > 0 Then lTypes.Add(wType)
        Next
        wPENodeType = lTypes.ToArray()
        cmbPEType.Items.Clear()
        For Each wType As Integer In lTypes
            ' lItemdata carries the module type. ShowSwitchIn matches it against wPEIndex to
            ' select the item.
            cmbPEType.Items.Add(New Comboboxstructur With {.sListName = GetChannelTypeText(2, False, 25) & " " & CStr(wType), .lItemdata = wType})
        Next
        bSwitchCanPENodes = (lTypes.Count > 0)
    End Sub

End Class
