' Lets the user view and set an engine operating-time counter, held as an hours value and a
' seconds value, on a common tab and a DF tab. At load, digit labels and digit up-down controls
' are found by name. The first four of each list hold the seconds digits and the rest hold the
' hour digits, lowest digit first. Values read from the parameter table are split into digits for
' display; edited digits are recombined and compared with the last reading to decide whether
' adjusting is allowed. Adjust or clear sends a framed command and then rereads the values, while
' MainLoop polls a parameter set to refresh only the labels.
Imports C1.Win.C1Command
Imports HwParameters
Imports PLC
Imports System.Threading
Friend Class frmAdjustEngineOpTime
    ''' <summary>
    ''' Count of the lowest digit positions in each control list that belong to the seconds counter;
    ''' every position above it is an hour digit.
    ''' </summary>
    Private Const iSecondsCharCount As Integer = 4
    ''' <summary>
    ''' Parameter numbers filled by GetEngineOpChangeList: indexes 0 and 1 are common hours and
    ''' seconds, and 2 and 3 are the DF hours and seconds, as GetActualValues and CheckValue use
    ''' them.
    ''' </summary>
    Private iParamsNo() As Integer
    ''' <summary>
    ''' Baseline hours (slot 0) and seconds (slot 1) for the selected tab, stored only when meter
    ''' readings are refreshed; the adjust button is enabled while the edited digits differ from it.
    ''' </summary>
    Private oCurrParamValues(1) As Double
    Private lblActOperationTime As List(Of Label) = New List(Of Label)
    Private upDownOperationTime As List(Of UserDropDown) = New List(Of UserDropDown)
    ''' <summary>
    ''' Parameter set number reserved at load and rebuilt on each MainLoop poll.
    ''' </summary>
    Private iOperationsTimeSetNumber As Integer
    ''' <summary>
    ''' True when the error memory reports version 2 or 4; when False, both confirmation prompts get
    ''' sLanguage(2406) appended.
    ''' </summary>
    Private bIsErrorMemoryWithRTC As Boolean = False

    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        ' Cleared before Close so MainLoop stops polling; the Closing handler sets it back if the
        ' user cancels.
        bAdjustEngineOpTimeActive = False

        Close()
    End Sub
    Private Sub frmOperatingHoursChange_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmOperatingHoursChange_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Me.Tag = WindowsEnums.WindowsType.ADJUST_ENGINE_OP_TIME

        GetEngineOpChangeList(iParamsNo)
        Dim i As Integer = 0
        Dim lblControl As Label = Nothing
        ' Collects lblTimePlace0, 1, 2 and so on until the first missing name, so list order is
        ' digit order and a gap in the numbering ends the scan.
        Do
            lblControl = CType(GetControlByName("lblTimePlace" & CStr(i), Me), Label)

            If Not IsNothing(lblControl) Then
                lblActOperationTime.Add(lblControl)
                i += 1
            Else
                Exit Do
            End If
        Loop

        i = 0
        Dim upDownCtrl As UserDropDown = Nothing
        Do
            upDownCtrl = CType(GetControlByName("upDownTimePlace" & CStr(i), Me), UserDropDown)

            If Not IsNothing(upDownCtrl) Then
                ' Each digit control asks CheckValue before accepting a change, and afterward it
                ' re-evaluates the adjust button.
                upDownCtrl.CanProceed = AddressOf CheckValue
                AddHandler upDownCtrl.AfterValueChanged, AddressOf CommonValueChanged

                upDownOperationTime.Add(upDownCtrl)
                i += 1
            Else
                Exit Do
            End If
        Loop

        iOperationsTimeSetNumber = GetNewSetNumber()

        ' Set before the first read so MainLoop may poll; both lists must already be filled
        ' because ShowActualValue indexes them.
        bAdjustEngineOpTimeActive = True
        InitForm()
        GetActualValues()

        SetLanguageText()
    End Sub
    Private Sub CommonValueChanged(sender As Object, e As EventArgs)
        UpdateButton_Adjust_State()
    End Sub
    Private Sub UpdateButton_Adjust_State(Optional bForceState As Boolean = True)
        If bForceState = True Then
            ' Recombines the digits into hours and seconds and compares them with the baseline; if
            ' either differs, the edit can be sent.
            If GetCurrStateMeter(True) <> oCurrParamValues(0) Or GetCurrStateMeter(False) <> oCurrParamValues(1) Then
                cmdAsjust.Enabled = True
            Else
                cmdAsjust.Enabled = False
            End If
        Else
            ' With bForceState False (offline or without access), the button stays disabled
            ' whatever was edited.
            cmdAsjust.Enabled = False
        End If
    End Sub

    Private Sub InitForm()
        bIsErrorMemoryWithRTC = False
        If sGovernor.bExtendedErrorMemory = True Then
            If CommGetErrorMemoryInfo() = True Then
                Dim iMemoryVersion As Integer = ReadWord()

                ' Only versions 2 and 4 count as having the clock; any other version, or a failed
                ' query, leaves the flag False.
                If {2, 4}.Contains(iMemoryVersion) Then
                    bIsErrorMemoryWithRTC = True
                End If
            End If
        End If


        tabOperationHours.SelectedIndex = 0
        ' The DF tab appears only when the governor allows it and a DF hours parameter exists.
        tabOperationHours.TabPages(1).TabVisible = (sGovernor.bAllowDFWorkHoursChange = True And iParamsNo(2) > 0)
    End Sub

    Private Sub GetActualValues(Optional brefreshMeterReadings As Boolean = True)
        Dim i As Integer
        ' Tab 0 uses parameters 0 and 1 and tab 1 uses 2 and 3; in both, the first of the pair is
        ' hours and goes to baseline slot 0.
        If tabOperationHours.SelectedIndex = 0 Then
            For i = 0 To 1
                ' Online, the value is first fetched from the device into sParams; offline, the
                ' cached sParams value is shown.
                If bOnline = True And brefreshMeterReadings = True Then
                    GetValue(iParamsNo(i), False)
                End If

                ' Polling passes False so the baseline and the user's edited digits stay untouched
                ' and only the labels change.
                If brefreshMeterReadings = True Then oCurrParamValues(i) = GetParamInfo(sParams, iParamsNo(i)).fValue
                ShowActualValue(CInt(GetParamInfo(sParams, iParamsNo(i)).fValue), i = 0, brefreshMeterReadings)
            Next i
        Else
            For i = 2 To 3
                If bOnline = True And brefreshMeterReadings = True Then
                    GetValue(iParamsNo(i), False)
                End If

                If brefreshMeterReadings = True Then oCurrParamValues(i - 2) = GetParamInfo(sParams, iParamsNo(i)).fValue
                ShowActualValue(CInt(GetParamInfo(sParams, iParamsNo(i)).fValue), i = 2, brefreshMeterReadings)
            Next i
        End If
    End Sub

    Private Sub ShowActualValue(value As Integer, bHourOrSecond As Boolean, brefreshMeterReadings As Boolean)

        ' Digits are taken from the right: for value 57, iLoopTo is 1, so position 0 gets '7',
        ' position 1 gets '5', and higher positions get '0'.
        Dim sValue As String = value.ToString()
        Dim iLoopTo As Integer = sValue.Length - 1

        If bHourOrSecond = True Then 'show hour
            ' Last hour position index; hour digits start at list index 4, and any digits beyond
            ' the label count are not shown.
            Dim iLoop As Integer = lblActOperationTime.Count - 1 - iSecondsCharCount
            For i As Integer = 0 To iLoop
                Dim iHourCopy As Integer = i

                Dim lblPlace As Label = lblActOperationTime(iSecondsCharCount + i)
                If lblPlace.IsHandleCreated AndAlso Not lblPlace.IsDisposed Then
                    ' Invoke runs the text update on the thread that owns the label, and the
                    ' lambda uses the per-iteration copy rather than the loop variable.
                    lblPlace.Invoke(New Action(Sub() lblActOperationTime(iSecondsCharCount + iHourCopy).Text = If(iLoopTo >= iHourCopy, sValue.Chars(iLoopTo - iHourCopy), "0")))
                End If
                lblPlace = Nothing

                If brefreshMeterReadings = True Then
                    ' The Char is parsed through its string form, so '7' sets the up-down control
                    ' to 7.
                    upDownOperationTime(iSecondsCharCount + i).CommonValue = If(iLoopTo >= i, Integer.Parse(sValue.Chars(iLoopTo - i)), 0)
                End If

            Next

        Else 'show seconds
            For i As Integer = 0 To iSecondsCharCount - 1
                Dim iHourCopy As Integer = i
                Dim lblPlace As Label = lblActOperationTime(i)
                If lblPlace.IsHandleCreated AndAlso Not lblPlace.IsDisposed Then
                    lblPlace.Invoke(New Action(Sub() lblActOperationTime(iHourCopy).Text = If(iLoopTo >= iHourCopy, sValue.Chars(iLoopTo - iHourCopy), "0")))
                End If
                lblPlace = Nothing

                If brefreshMeterReadings = True Then
                    upDownOperationTime(i).CommonValue = If(iLoopTo >= i, Integer.Parse(sValue.Chars(iLoopTo - i)), 0)
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Frame layout: two length bytes, command word, hours word, seconds word, checksum word, all
    ''' low byte first, sent after a "U" prefix.
    ''' </summary>
    Private Function SendNewMotorOpTime(fHour As Double, fSec As Double, bDFOperations As Boolean) As Boolean
        Dim sMsg As String
        Dim iLen As Integer
        Dim iChecksum As Integer

        ' The tab decides the target counter: the DF command for tab 1, the common one otherwise.
        Dim wNr As Short = CShort(If(bDFOperations = True, eComm.ERMOTORSTUNDEN2RW, eComm.ERMOTORSTUNDENRW))
        sMsg = ChrW(GetLow(wNr)) & ChrW(GetHigh(wNr))
        sMsg = sMsg & ChrW(GetLow(CInt(fHour))) & ChrW(GetHigh(CInt(fHour))) & ChrW(GetLow(CInt(fSec))) & ChrW(GetHigh(CInt(fSec)))

        ' The length counts itself but not the checksum: command plus hours plus seconds is 6
        ' chars, plus 2 gives 8.
        iLen = sMsg.Length + 2
        sMsg = ChrW(GetLow(iLen)) & ChrW(GetHigh(iLen)) & sMsg
        iChecksum = GetChecksum(sMsg, 0)

        sMsg = sMsg & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))


        SendBytes("U" & sMsg)
        ' Success needs a two-byte reply word equal to eErrorCode.NONE; any other word counts as
        ' failure.
        If WaitForBytes(2, fGlobalTimeout) = True Then
            Dim contMsg As Integer = ReadWord()

            Return contMsg = CInt(eErrorCode.NONE)
        Else
            Return False  'Abbruch der Kommunikation löscht Timeout
        End If
    End Function

    Private Function GetCurrStateMeter(bHourOrSecond As Boolean) As Integer
        Dim iValue As Integer = 0

        If bHourOrSecond = True Then 'count hour
            ' Weighs each hour digit by its position above the seconds digits: digits 3, 2, 1 at
            ' hour positions 0 to 2 give 3 + 20 + 100 = 123.
            For i = iSecondsCharCount To upDownOperationTime.Count - 1
                iValue = CInt(iValue + upDownOperationTime(i).CommonValue * (Math.Pow(10, (i - iSecondsCharCount))))
            Next
        Else 'count seconds
            For i = 0 To iSecondsCharCount - 1
                iValue = CInt(iValue + upDownOperationTime(i).CommonValue * (Math.Pow(10, i)))
            Next
        End If

        Return iValue

    End Function

    Private Function CheckValue() As Boolean
        Dim bHour As Boolean = True


        ' When no digit control has focus, the hours check is used by default.
        If TypeOf (ActiveControl) Is UserDropDown Then
            Dim ud As UserDropDown = CType(ActiveControl, UserDropDown)
            bHour = upDownOperationTime.IndexOf(ud) > iSecondsCharCount - 1

        End If

        ' The recombined value may not exceed the fParMax of the parameter it will be written to,
        ' chosen by tab and by hours or seconds.
        If tabOperationHours.SelectedIndex = 0 Then
            If bHour = True Then
                Return GetParamInfo(sParams, iParamsNo(0)).fParMax >= GetCurrStateMeter(bHour)
            Else
                Return GetParamInfo(sParams, iParamsNo(1)).fParMax >= GetCurrStateMeter(bHour)
            End If
        Else
            If bHour = True Then
                Return GetParamInfo(sParams, iParamsNo(2)).fParMax >= GetCurrStateMeter(bHour)
            Else
                Return GetParamInfo(sParams, iParamsNo(3)).fParMax >= GetCurrStateMeter(bHour)
            End If

        End If
    End Function

    Private Sub cmdAsjust_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAsjust.Click
        Dim retMsg As MsgBoxResult = NORROLIXMsgBox(sLanguage(2399) & If(bIsErrorMemoryWithRTC = True, "", " " & sLanguage(2406)), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, sLanguage(2391), -1)

        If retMsg = MsgBoxResult.Yes Then
            ' Sends the recombined hours and seconds to the counter of the visible tab.
            If SendNewMotorOpTime(GetCurrStateMeter(True), GetCurrStateMeter(False), tabOperationHours.SelectedIndex = 1) = False Then
                NORROLIXMsgBox(sLanguage(1136), MsgBoxStyle.Critical, sLanguage(2391), -1)
            End If

            ' Rereading resets the baseline, so after a successful send the adjust button turns
            ' off.
            GetActualValues()
        End If

        Activate()
    End Sub

    Private Sub cmdCurrHoursClear_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCurrHoursClear.Click
        Dim retMsg As MsgBoxResult = NORROLIXMsgBox(sLanguage(2398) & If(bIsErrorMemoryWithRTC = True, "", " " & sLanguage(2406)), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, sLanguage(2391), -1)

        If retMsg = MsgBoxResult.Yes Then
            ' Clearing writes zero to both hours and seconds of the visible tab's counter.
            If SendNewMotorOpTime(0, 0, tabOperationHours.SelectedIndex = 1) = False Then
                NORROLIXMsgBox(sLanguage(1136), MsgBoxStyle.Critical, sLanguage(2391), -1)
            End If
            GetActualValues()
        End If
        Activate()
    End Sub
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            ' Query notifications need no action here.
            Case eCommStatus.eQueryChangeToOnline, eCommStatus.eQueryChangeToOffline

            Case eCommStatus.eVersionChange
                If sGovernor.bAllowWorkHoursChange = False Then
                    Close()
                Else
                    ' After a version change the parameter numbers may differ, so the list, tab
                    ' visibility and displayed values are rebuilt in load order.
                    GetEngineOpChangeList(iParamsNo)
                    InitForm()
                    GetActualValues()
                End If
            Case eCommStatus.eParamAccessChange
                SetButtonsEnabledState(bFullAccess)
            Case eCommStatus.eChangeToOffline
                SetButtonsEnabledState(False)
            Case eCommStatus.eChangeToOnline
                SetButtonsEnabledState(True)
        End Select
    End Sub
    Private Sub SetButtonsEnabledState(bAccess As Boolean)
        UpdateButton_Adjust_State(bAccess)
        cmdCurrHoursClear.Enabled = bAccess
    End Sub

    Public Sub SetLanguageText()

        Text = sLanguage(2391)

        cmdAsjust.Text = sLanguage(2392)
        cmdCurrHoursClear.Text = sLanguage(2393)
        cmdClose.Text = sLanguage(168)

        fraActOperationTime.Text = sLanguage(430)
        fraNewOperationTime.Text = sLanguage(2394)

        tabOperationHours.TabPages(0).Text = sLanguage(878) 'Common
        tabOperationHours.TabPages(1).Text = sLanguage(2395) 'DF Operation Time

        lblHour.Text = sLanguage(2396) 'hour
        lblHourAct.Text = sLanguage(2396) 'hour
        lblSecund.Text = sLanguage(2397) 'second
        lblSecondAct.Text = sLanguage(2397) 'second        

    End Sub

    Private Sub tabOperationHours_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabOperationHours.SelectedIndexChanged
        GetActualValues()
    End Sub
    Private Sub tabOperationHours_SelectedIndexChanging(sender As Object, e As SelectedIndexChangingEventArgs) Handles tabOperationHours.SelectedIndexChanging
        ' Unsent edits are detected by the adjust button being enabled; answering No keeps the
        ' current tab.
        If bOnline = True And cmdAsjust.Enabled = True Then
            Dim r As MsgBoxResult = NORROLIXMsgBox(sLanguage(2400) & " " & sLanguage(2401), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, sLanguage(2391), -1)
            If r = MsgBoxResult.No Then
                e.Cancel = True
            End If

        End If

    End Sub
    Private Sub frmAdjustEngineOpTime_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bOnline = True And cmdAsjust.Enabled = True Then
            Dim r As MsgBoxResult = NORROLIXMsgBox(sLanguage(2400) & " " & sLanguage(1282), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, sLanguage(2391), -1)
            If r = MsgBoxResult.No Then
                e.Cancel = True
                ' Re-arms polling, which cmdClose_Click turned off before calling Close.
                bAdjustEngineOpTimeActive = True
            End If
        End If
    End Sub

    Public Sub MainLoop()
        ' Polls only while online and while this form is marked active.
        If bOnline = True And bAdjustEngineOpTimeActive = True Then
            If PrepareSetForMeasurements() = True Then
                ' An empty set means no parameter was added, so no read is attempted.
                If sParamSet(iOperationsTimeSetNumber).wSetLength > 0 Then
                    If GetSet(iOperationsTimeSetNumber) = True Then
                        GetMeasurements()
                        ' False refreshes the labels only, keeping the user's pending digits and
                        ' the baseline.
                        GetActualValues(False)
                    End If
                End If
            End If
        End If
    End Sub
    Private Function PrepareSetForMeasurements() As Boolean
        ' The set is rebuilt from scratch on every poll, adding only parameter numbers above zero,
        ' so an absent DF parameter is skipped.
        ClearSet(iOperationsTimeSetNumber, False)

        For i = 0 To iParamsNo.Count - 1
            If iParamsNo(i) > 0 Then
                AddToSet(iParamsNo(i), iOperationsTimeSetNumber)
            End If
        Next

        Return MakeSet(iOperationsTimeSetNumber)
    End Function
End Class
