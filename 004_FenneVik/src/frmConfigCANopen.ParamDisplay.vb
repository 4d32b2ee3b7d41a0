Option Strict Off
Option Explicit On

Imports System.Text
Imports C1.Win.C1FlexGrid
Imports AS_module

''' <summary>
''' The parts of frmConfigCANopen its other files call but no file held: the setup and display of
''' the CANopen parameters (InitCanOpenConfig, ShowCanOpenConfigValues, ShowTPDOValues, SetTPDOType,
''' GetHystInConfigValue, ShowCanOpenState, MakeCanOpenSet), the EDS and PDO file export, and the
''' key, check and selection handlers of its boxes and grids.
''' Box layout of txtCanOpenConfig (as lblNodeIDVisibleOnoff pairs the COB-ID boxes with lblNodeID):
''' 0 node number, 1 time-out delay, 2 partner node, 3/4 heartbeat consumer/producer time,
''' 5/6 heartbeat consumer/producer COB-ID, 7 guarding time, 8 life time factor, 9 EMCY COB-ID,
''' 10 SYNC COB-ID, 11/12 client/server SDO COB-ID, 13 life guarding COB-ID, 14/15 event timer and
''' inhibit time of the TPDO shown.
''' </summary>
Partial Friend Class frmConfigCANopen
    Inherits HwParameters.BasicForm

    ''' <summary>txtCanOpenConfig boxes that hold a COB-ID, shown and typed in hex.</summary>
    Private Shared ReadOnly wHexBoxes As Integer() = {5, 6, 9, 10, 11, 12, 13}

    ''' <summary>CiA 305 bit timing table index for each baud rate in kbit/s.</summary>
    Private Shared ReadOnly oBaudrates As Integer(,) = {{1000, 0}, {800, 1}, {500, 2}, {250, 3}, {125, 4}, {50, 6}, {20, 7}, {10, 8}}

    ''' <summary>TPDO transmission types (CiA 301): synchronous acyclic, synchronous cyclic, event driven.</summary>
    Private Shared ReadOnly wTxTypes As Integer() = {0, 1, 254, 255}

#Region "Parameter helpers"

    ''' <summary>Value of the parameter as the box shows it: hex ("1A0") or in its own format.</summary>
    Private Shared Function ParamText(ByVal lNumber As Integer, Optional ByVal bHex As Boolean = False) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        If bHex Then Return Hex(CLng(Kommunikation.sParams(lIndex).fValue))
        Return GetParamFormat(lIndex, Kommunikation.sParams(lIndex).fValue, False)
    End Function

    Private Shared Function ParseBox(ByVal sText As String, ByVal bHex As Boolean, ByRef fValue As Double) As Boolean
        sText = Trim(sText)
        If sText = "" Then Return False
        If bHex Then
            Dim lValue As Long
            If sText.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then sText = sText.Substring(2)
            If Not Long.TryParse(sText, Globalization.NumberStyles.HexNumber, Nothing, lValue) Then Return False
            fValue = lValue
            Return True
        End If
        If Not IsNumeric(sText) Then Return False
        fValue = TextToDouble(sText)
        Return True
    End Function

    ''' <summary>Writes the box's value to the parameter and shows the value the parameter then has.</summary>
    Private Sub WriteBox(ByVal oBox As TextBox, ByVal lNumber As Integer, Optional ByVal bHex As Boolean = False, Optional ByVal bSelect As Boolean = True)
        If ParIndex(lNumber) = 0 Then Exit Sub
        Dim fValue As Double
        If ParseBox(oBox.Text, bHex, fValue) AndAlso fValue <> ParValue(lNumber) Then
            Kommunikation.SetValue(lNumber, fValue, Handle.ToInt32)
            ShowChangeWarning()
        End If
        oBox.Text = ParamText(lNumber, bHex)
        If bSelect Then SelectAllText(oBox)
    End Sub

    ''' <summary>Up/Down steps the parameter of a box (Shift 10, Ctrl 100) and shows the new value.</summary>
    Private Sub StepBox(ByVal oBox As TextBox, ByVal e As KeyEventArgs, ByVal lNumber As Integer, Optional ByVal bHex As Boolean = False)
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then Exit Sub
        e.Handled = True
        If ParIndex(lNumber) = 0 Then Exit Sub
        ParamValueStepChange(lNumber, e, Handle.ToInt32)
        oBox.Text = ParamText(lNumber, bHex)
        SelectAllText(oBox)
        ShowChangeWarning()
    End Sub

    Private Shared Function IsNumberKey(ByVal c As Char) As Boolean
        Return Char.IsDigit(c) OrElse c = ChrW(8) OrElse c = ChrW(3) OrElse c = ChrW(22)
    End Function

    ''' <summary>Digits, Backspace, Ctrl+C/V, in hex boxes also A-F pass; Enter returns True.</summary>
    Private Shared Function FilterKey(ByVal e As KeyPressEventArgs, ByVal bHex As Boolean) As Boolean
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Return True
        End If
        If IsNumberKey(e.KeyChar) Then Return False
        If bHex AndAlso Char.ToUpperInvariant(e.KeyChar) Like "[A-F]" Then Return False
        e.Handled = True
        Return False
    End Function

    ''' <summary>Shows the red note that the unit must be reset for the change (sLanguage 1532) on the page in front.</summary>
    Private Sub ShowChangeWarning()
        If Not bFormIsLoaded Then Exit Sub
        Dim wPage As Integer = Math.Min(Math.Max(tabCanOpenConfig.SelectedIndex, 0), lblChangeValues.Count - 1)
        lblChangeValues(wPage).Visible = True
    End Sub

    Private Function TPDOParam(ByVal lFirst As Integer, Optional ByVal wOffset As Integer = 0) As Integer
        If lFirst <= 0 Then Return 0
        Return lFirst + wOldTabTPDOIndex * 4 + wOffset
    End Function

#End Region

#Region "Setup and display"

    ''' <summary>
    ''' Takes the CANopen parameter numbers of sInOutChannel into the boxes, fills the baud rate and
    ''' transmission type lists and lays a selection button over each TPDO row. False when the
    ''' loaded definition has no CANopen.
    ''' </summary>
    Private Function InitCanOpenConfig() As Boolean
        With sInOutChannel
            lCanOpenConfigParam(0) = .lCANopenNodeNo
            lCanOpenConfigParam(1) = .lCANopenTimeOutDelay
            lCanOpenConfigParam(2) = .lCANopenPartnerNodeNo
            lCanOpenConfigParam(3) = .lCANopenHBeatConsTime
            lCanOpenConfigParam(4) = .lCANopenHBeatProdTime
            lCanOpenConfigParam(5) = .lCANopenID_HBeatCons
            lCanOpenConfigParam(6) = .lCANopenID_HBeatProd
            lCanOpenConfigParam(7) = .lCANopenGuardingTime
            lCanOpenConfigParam(8) = .lCANopenLifeTimeFactor
            lCanOpenConfigParam(9) = .lCANopenID_EMCYProd
            lCanOpenConfigParam(10) = .lCANopenID_SYNCCons
            lCanOpenConfigParam(11) = .lCANopenID_ClientSDO
            lCanOpenConfigParam(12) = .lCANopenID_ServerSDO
            lCanOpenConfigParam(13) = 0
            wCANopenMaxLevel = CShort(Math.Max(0, .lCANopenMaxLevel))
        End With
        lCanOpenConfigParam(14) = TPDOParam(sInOutChannel.lCANopenTPDOEvtTim)
        lCanOpenConfigParam(15) = TPDOParam(sInOutChannel.lCANopenTPDOInhTim)

        cmbBaudrate.Items.Clear()
        For i As Integer = 0 To oBaudrates.GetUpperBound(0)
            Dim oItem As New Definitionen.Comboboxstructur
            oItem.sListName = CStr(oBaudrates(i, 0))
            oItem.lItemdata = oBaudrates(i, 1)
            cmbBaudrate.Items.Add(oItem)
        Next
        SetTPDOType()

        If buttonList.Count = 0 Then
            For wRow As Integer = 1 To FlxGrdTPDO.Rows.Count - 1
                Dim chk As New CheckBox
                chk.Name = "chkTPDO_" & wRow
                chk.Text = "TPDO " & wRow
                chk.Appearance = Appearance.Button
                chk.TextAlign = ContentAlignment.MiddleCenter

                chk.Checked = (wRow - 1 = wOldTabTPDOIndex)
                AddHandler chk.Click, AddressOf Button_Click
                buttonList.Add(New HostedControl(FlxGrdTPDO, chk, wRow, TPDOColsName.Button))
            Next
        End If

        ShowCanOpenConfigValues()
        Return ParIndex(sInOutChannel.lCANopenActiveNumber) <> 0
    End Function

    ''' <summary>Shows the values the CANopen parameters hold now in all boxes and grids.</summary>
    Private Sub ShowCanOpenConfigValues()
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            chkCanOpenOn.Checked = ParValue(sInOutChannel.lCANopenActiveNumber) <> 0
            chkCanOpenOn.Enabled = ParIndex(sInOutChannel.lCANopenActiveNumber) <> 0
            chkEMCYOn.Checked = ParValue(sInOutChannel.lCANopenEMCYOn) <> 0
            chkEMCYOn.Enabled = ParIndex(sInOutChannel.lCANopenEMCYOn) <> 0

            For i As Integer = 0 To Math.Min(txtCanOpenConfig.Count - 1, 15)
                Dim bHex As Boolean = Array.IndexOf(wHexBoxes, i) >= 0
                txtCanOpenConfig(i).Text = ParamText(lCanOpenConfigParam(i), bHex)
                If ParIndex(lCanOpenConfigParam(i)) = 0 Then txtCanOpenConfig(i).Enabled = False
            Next
            txtCanOpenConfig(9).Enabled = chkEMCYOn.Checked And ParIndex(lCanOpenConfigParam(9)) <> 0
            txtEMCYInhibitTime.Text = ParamText(sInOutChannel.lCANopenEMCYInhibitTime)
            txtEMCYInhibitTime.Enabled = chkEMCYOn.Checked And ParIndex(sInOutChannel.lCANopenEMCYInhibitTime) <> 0

            Dim lBaud As Integer = CInt(ParValue(sInOutChannel.lCANopenBaudrate))
            cmbBaudrate.SelectedIndex = -1
            For i As Integer = 0 To cmbBaudrate.Items.Count - 1
                If CType(cmbBaudrate.Items(i), Definitionen.Comboboxstructur).lItemdata = lBaud Then cmbBaudrate.SelectedIndex = i
            Next
            cmbBaudrate.Enabled = ParIndex(sInOutChannel.lCANopenBaudrate) <> 0

            Dim bHeartbeat As Boolean = ParValue(lCanOpenConfigParam(3)) <> 0 Or ParValue(lCanOpenConfigParam(4)) <> 0
            Dim bGuarding As Boolean = ParValue(lCanOpenConfigParam(7)) <> 0
            chkSupervisionOn.Checked = bHeartbeat Or bGuarding
            optSupervisionOpt(0).Checked = Not bGuarding
            optSupervisionOpt(1).Checked = bGuarding
            ShowSupervision()

            For wRow As Integer = 1 To FlxGrdRPDO.Rows.Count - 1
                Dim bOn As Boolean = sInOutChannel.lCANopenRPDOOn > 0 AndAlso ParValue(sInOutChannel.lCANopenRPDOOn + wRow - 1) <> 0
                FlxGrdRPDO.SetCellCheck(wRow, RPDOColsName.Active, If(bOn, CheckEnum.Checked, CheckEnum.Unchecked))
                FlxGrdRPDO(wRow, RPDOColsName.ID) = If(sInOutChannel.lCANopenRPDOID > 0, ParamText(sInOutChannel.lCANopenRPDOID + wRow - 1, True), "")
                FlxGrdRPDO(wRow, RPDOColsName.EvtTim) = If(sInOutChannel.lCANopenRPDOEvtTim > 0, ParamText(sInOutChannel.lCANopenRPDOEvtTim + wRow - 1), "")
                FlxGrdRPDO(wRow, RPDOColsName.TelLen) = If(sInOutChannel.lCANopenRPDOTelLen > 0, CStr(ParValue(sInOutChannel.lCANopenRPDOTelLen + wRow - 1)), "0")
                SetStyleforTelLen0(FlxGrdRPDO, RPDOColsName.Active, RPDOColsName.TelLen, wRow)
                CheckStateRPDO(If(bOn, 1S, 0S), CShort(wRow))
            Next
            For wRow As Integer = 1 To FlxGrdTPDO.Rows.Count - 1
                Dim bOn As Boolean = sInOutChannel.lCANopenTPDOOn > 0 AndAlso ParValue(sInOutChannel.lCANopenTPDOOn + wRow - 1) <> 0
                FlxGrdTPDO.SetCellCheck(wRow, TPDOColsName.Active, If(bOn, CheckEnum.Checked, CheckEnum.Unchecked))
                FlxGrdTPDO(wRow, TPDOColsName.ID) = If(sInOutChannel.lCANopenTPDOID > 0, ParamText(sInOutChannel.lCANopenTPDOID + wRow - 1, True), "")
                FlxGrdTPDO(wRow, TPDOColsName.TelLen) = If(sInOutChannel.lCANopenTPDOTelLen > 0, CStr(ParValue(sInOutChannel.lCANopenTPDOTelLen + wRow - 1)), "0")
                SetStyleforTelLen0(FlxGrdTPDO, TPDOColsName.Active, TPDOColsName.TelLen, wRow)
                RowsEnabled(FlxGrdTPDO, CShort(wRow), wRow - 1 = wOldTabTPDOIndex, 0)
            Next
            ShowTPDOValues(wOldTabTPDOIndex)
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    ''' <summary>Enables the heartbeat (option 0) or node guarding (option 1) frame while supervision is on.</summary>
    Private Sub ShowSupervision()
        If optSupervisionOpt.Count < 2 Or fraSupervisionOpt.Count < 2 Then Exit Sub
        Dim bOn As Boolean = chkSupervisionOn.Checked
        optSupervisionOpt(0).Enabled = bOn
        optSupervisionOpt(1).Enabled = bOn
        fraSupervisionOpt(0).Enabled = bOn And optSupervisionOpt(0).Checked
        fraSupervisionOpt(1).Enabled = bOn And optSupervisionOpt(1).Checked
    End Sub

    ''' <summary>Fills the transmission type list (0 acyclic sync, 1-240 cyclic sync, 254/255 event driven).</summary>
    Private Sub SetTPDOType()
        Dim wSelected As Integer = cmbTPDOTxType.SelectedIndex
        cmbTPDOTxType.Items.Clear()
        cmbTPDOTxType.Items.Add("0 - SYNC acyclic")
        cmbTPDOTxType.Items.Add("1..." & kSyncStartValueMax & " - SYNC")
        cmbTPDOTxType.Items.Add("254 - " & sLanguage(1240))
        cmbTPDOTxType.Items.Add("255 - " & sLanguage(1240))
        If wSelected >= 0 And wSelected < cmbTPDOTxType.Items.Count Then cmbTPDOTxType.SelectedIndex = wSelected
    End Sub

    ''' <summary>Shows transmission type, timers, assigned parameters and hysteresis of TPDO wTPDO (0-based).</summary>
    Private Sub ShowTPDOValues(ByVal wTPDO As Integer)
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            wOldTabTPDOIndex = wTPDO
            RowsEnabled(FlxGrdTPDO, CShort(wTPDO + 1), True, 0)
            fraTPDOTel.Text = "TPDO " & (wTPDO + 1)

            Dim lTxType As Integer = TxTypeParam()
            Dim wType As Integer = CInt(ParValue(lTxType))
            If wType >= 1 And wType <= kSyncStartValueMax Then
                cmbTPDOTxType.SelectedIndex = 1
                txtTPDOTxType.Text = CStr(wType)
            Else
                cmbTPDOTxType.SelectedIndex = Math.Max(0, Array.IndexOf(wTxTypes, wType))
                txtTPDOTxType.Text = ""
            End If
            txtTPDOTxType.Enabled = cmbTPDOTxType.SelectedIndex = 1
            fraTPDOTel.Enabled = ParIndex(lTxType) <> 0

            lCanOpenConfigParam(14) = TPDOParam(sInOutChannel.lCANopenTPDOEvtTim)
            lCanOpenConfigParam(15) = TPDOParam(sInOutChannel.lCANopenTPDOInhTim)
            For i As Integer = 14 To Math.Min(15, txtCanOpenConfig.Count - 1)
                txtCanOpenConfig(i).Text = ParamText(lCanOpenConfigParam(i))
                txtCanOpenConfig(i).Enabled = ParIndex(lCanOpenConfigParam(i)) <> 0
            Next

            Dim bAssign As Boolean = CheckParamsForTPDOAssignment(wTPDO)
            fraTPDOAssign.Enabled = bAssign
            fraTPDOHyst.Enabled = bAssign
            For k As Integer = 0 To txtTPDOAssign.Count - 1
                Dim lAssign As Integer = TPDOParam(sInOutChannel.lCANopenTPDOAssign, k)
                Dim lAssigned As Integer = CInt(ParValue(lAssign))
                txtTPDOAssign(k).Text = If(ParIndex(lAssign) = 0, "", CStr(lAssigned))
                Dim lNameIndex As Integer = ParIndex(lAssigned)
                Dim sName As String = If(lNameIndex = 0, "", Trim(Kommunikation.sParams(lNameIndex).sName))
                ToolTip1.SetToolTip(txtTPDOAssign(k), sName)
                If k < lblTPDOAssign.Count Then lblTPDOAssign(k).Text = CStr(k + 1) & If(sName = "", "", " " & sName)
            Next
            For k As Integer = 0 To txtTPDOHyst.Count - 1
                GetHystInConfigValue(k)
            Next
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    ''' <summary>Shows hysteresis k of the TPDO in front, with the unit of the parameter assigned beside it.</summary>
    Private Sub GetHystInConfigValue(ByVal k As Integer)
        Dim lHyst As Integer = TPDOParam(sInOutChannel.lCANopenTPDOHyst, k)
        txtTPDOHyst(k).Text = ParamText(lHyst)
        txtTPDOHyst(k).Enabled = ParIndex(lHyst) <> 0
        Dim lAssigned As Integer = CInt(ParValue(TPDOParam(sInOutChannel.lCANopenTPDOAssign, k)))
        Dim lIndex As Integer = ParIndex(lAssigned)
        If k < lblTPDOHystUnit.Count Then lblTPDOHystUnit(k).Text = If(lIndex = 0, "", Trim(Kommunikation.sParams(lIndex).sUnit))
    End Sub

    ''' <summary>
    ''' Status page: the receive (rows 1-4) and transmit (rows 6-10) bits of the status word
    ''' lCANopenStatusFirst as green/grey marks, the telegram lengths in rows 2 and 3; grey offline.
    ''' </summary>
    Private Sub ShowCanOpenState()
        Dim lStatus As Integer = If(bOnline, CInt(ParValue(sInOutChannel.lCANopenStatusFirst)), 0)
        Dim wBit As Integer = 0
        For wRow As Integer = 1 To FlxGrd_Status.Rows.Count - 1
            If wRow = 5 Then Continue For
            Dim sStyle As String = "State" & wRow
            Dim style As CellStyle = If(FlxGrd_Status.Styles.Contains(sStyle), FlxGrd_Status.Styles(sStyle), FlxGrd_Status.Styles.Add(sStyle, FlxGrd_Status.Styles.Normal))
            style.BackColor = If(bOnline AndAlso (lStatus And (1 << wBit)) <> 0, Color.LimeGreen, Color.Gray)
            FlxGrd_Status.SetCellStyle(wRow, 0, style)
            wBit += 1
        Next
        FlxGrd_Status(2, 3) = If(bOnline AndAlso ParIndex(sInOutChannel.lCANopenStatusFirst + 1) <> 0, CStr(ParValue(sInOutChannel.lCANopenStatusFirst + 1)), "")
        FlxGrd_Status(3, 3) = If(bOnline AndAlso ParIndex(sInOutChannel.lCANopenTPDOTelLen + 16) <> 0, CStr(ParValue(sInOutChannel.lCANopenTPDOTelLen + 16)), "")
    End Sub

    ''' <summary>Builds the read set of the status page (status word, its successor, TPDO length 17).</summary>
    Private Sub MakeCanOpenSet()
        ClearSet(wCanOpenSet, False)
        For Each lNumber As Integer In {sInOutChannel.lCANopenStatusFirst, sInOutChannel.lCANopenStatusFirst + 1, sInOutChannel.lCANopenTPDOTelLen + 16}
            If ParIndex(lNumber) <> 0 Then AddToSet(lNumber, wCanOpenSet)
        Next
        bStartCanOpenSet = MakeSet(wCanOpenSet)
    End Sub

#End Region

#Region "EDS and PDO files"

    Private Function AskSaveFile(ByVal sFilter As String, ByVal sDefaultName As String) As String
        Using dlg As New SaveFileDialog
            dlg.Filter = sFilter
            dlg.FileName = sDefaultName
            dlg.OverwritePrompt = True
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function

    Private Shared Function HexText(ByVal lValue As Long, ByVal wDigits As Integer) As String
        Return "0x" & Hex(lValue).PadLeft(wDigits, "0"c)
    End Function

    ''' <summary>
    ''' Writes an EDS file (CiA 306) of the node: the communication objects with the values the
    ''' parameters hold (Index 0); Index 1 adds each parameter (in the mask or list when one is
    ''' selected) as manufacturer object 0x2000 + number.
    ''' </summary>
    Private Sub SaveEDSFile(ByVal Index As Short)
        Dim sFile As String = AskSaveFile("EDS (*.eds)|*.eds", sProperties.sSystemName & ".eds")
        If sFile = "" Then Exit Sub
        Dim sb As New StringBuilder
        sb.AppendLine("[FileInfo]")
        sb.AppendLine("FileName=" & IO.Path.GetFileName(sFile))
        sb.AppendLine("FileVersion=1")
        sb.AppendLine("CreationDate=" & Now.ToString("MM-dd-yyyy"))
        sb.AppendLine("CreatedBy=FenneVik")
        sb.AppendLine("")
        sb.AppendLine("[DeviceInfo]")
        sb.AppendLine("ProductName=" & sProperties.sSystemName)
        For i As Integer = 0 To oBaudrates.GetUpperBound(0)
            sb.AppendLine("BaudRate_" & oBaudrates(i, 0) & "=1")
        Next
        sb.AppendLine("NrOfRXPDO=" & (FlxGrdRPDO.Rows.Count - 1))
        sb.AppendLine("NrOfTXPDO=" & (FlxGrdTPDO.Rows.Count - 1))
        sb.AppendLine("")
        sb.AppendLine("[MandatoryObjects]")
        sb.AppendLine("SupportedObjects=2")
        sb.AppendLine("1=0x1000")
        sb.AppendLine("2=0x1001")
        sb.AppendLine("")
        MakeObjectDescription(sb, "1000", "Device Type", "", "0x7", "0x0007", "", "", "ro", "0", "0")
        MakeObjectDescription(sb, "1001", "Error Register", "", "0x7", "0x0005", "", "", "ro", "0", "0")

        Dim oOptional As New List(Of String)
        oOptional.Add("0x1005")
        oOptional.Add("0x1017")
        For i As Integer = 0 To FlxGrdRPDO.Rows.Count - 2
            oOptional.Add(HexText(&H1400 + i, 4))
        Next
        For i As Integer = 0 To FlxGrdTPDO.Rows.Count - 2
            oOptional.Add(HexText(&H1800 + i, 4))
        Next
        sb.AppendLine("[OptionalObjects]")
        sb.AppendLine("SupportedObjects=" & oOptional.Count)
        For i As Integer = 0 To oOptional.Count - 1
            sb.AppendLine((i + 1) & "=" & oOptional(i))
        Next
        sb.AppendLine("")
        MakeObjectDescription(sb, "1005", "COB-ID SYNC", "", "0x7", "0x0007", "", "", "rw", HexText(CLng(ParValue(lCanOpenConfigParam(10))), 8), "0")
        MakeObjectDescription(sb, "1017", "Producer Heartbeat Time", "", "0x7", "0x0006", "", "", "rw", CStr(CLng(ParValue(lCanOpenConfigParam(4)))), "0")
        For i As Integer = 0 To FlxGrdRPDO.Rows.Count - 2
            Dim sObj As String = Hex(&H1400 + i)
            MakeObjectDescription(sb, sObj, "Receive PDO " & (i + 1) & " Parameter", "2", "0x9")
            MakeObjectDescription(sb, sObj & "sub0", "Highest sub-index", "", "0x7", "0x0005", "", "", "ro", "2", "0")
            Dim lCobId As Long = If(sInOutChannel.lCANopenRPDOID > 0, CLng(ParValue(sInOutChannel.lCANopenRPDOID + i)), 0)
            If FlxGrdRPDO.GetCellCheck(i + 1, RPDOColsName.Active) <> CheckEnum.Checked Then lCobId = lCobId Or &H80000000L
            MakeObjectDescription(sb, sObj & "sub1", "COB-ID", "", "0x7", "0x0007", "", "", "rw", HexText(lCobId, 8), "0")
        Next
        For i As Integer = 0 To FlxGrdTPDO.Rows.Count - 2
            Dim sObj As String = Hex(&H1800 + i)
            MakeObjectDescription(sb, sObj, "Transmit PDO " & (i + 1) & " Parameter", "3", "0x9")
            MakeObjectDescription(sb, sObj & "sub0", "Highest sub-index", "", "0x7", "0x0005", "", "", "ro", "3", "0")
            Dim lCobId As Long = If(sInOutChannel.lCANopenTPDOID > 0, CLng(ParValue(sInOutChannel.lCANopenTPDOID + i)), 0)
            If FlxGrdTPDO.GetCellCheck(i + 1, TPDOColsName.Active) <> CheckEnum.Checked Then lCobId = lCobId Or &H80000000L
            MakeObjectDescription(sb, sObj & "sub1", "COB-ID", "", "0x7", "0x0007", "", "", "rw", HexText(lCobId, 8), "0")
            Dim lType As Long = If(sInOutChannel.lCANopenTPDOTxType > 0, CLng(ParValue(sInOutChannel.lCANopenTPDOTxType + i)), 255)
            MakeObjectDescription(sb, sObj & "sub2", "Transmission Type", "", "0x7", "0x0005", "", "", "rw", HexText(lType, 2), "0")
        Next

        If Index = 1 Then
            Dim oObjects As New List(Of Kommunikation.Parameter)
            For lIndex As Integer = 1 To UBound(Kommunikation.sParams)
                Dim p As Kommunikation.Parameter = Kommunikation.sParams(lIndex)
                If p Is Nothing OrElse p.lNumber <= 0 OrElse p.bText Then Continue For
                If p.wLevel > wAktLevel Then Continue For
                If (bMaskOn Or bParamList) And bMaskSelect And Not (p.bParamInMask Or p.bParamInList) Then Continue For
                oObjects.Add(p)
            Next
            sb.AppendLine("[ManufacturerObjects]")
            sb.AppendLine("SupportedObjects=" & oObjects.Count)
            For i As Integer = 0 To oObjects.Count - 1
                sb.AppendLine((i + 1) & "=" & HexText(&H2000 + oObjects(i).lNumber, 4))
            Next
            sb.AppendLine("")
            For Each p As Kommunikation.Parameter In oObjects
                MakeObjectDescription(sb, Hex(&H2000 + p.lNumber), Trim(p.sName), "", "0x7", "0x0004", CStr(CLng(p.fIntMin)), CStr(CLng(p.fIntMax)), "rw", CStr(p.lUnValue), "0x1", "0")
            Next
        End If

        IO.File.WriteAllText(sFile, sb.ToString, Encoding.Default)
    End Sub

    ''' <summary>Writes a text file listing each switched-on RPDO and TPDO with its COB-ID, and for the TPDOs the parameters assigned.</summary>
    Private Sub ExplicitPDOsFile()
        Dim sFile As String = AskSaveFile("Text (*.txt)|*.txt", sProperties.sSystemName & "_PDOs.txt")
        If sFile = "" Then Exit Sub
        Dim sb As New StringBuilder
        sb.AppendLine(sProperties.sSystemName & " - " & sLanguage(1232))
        For wRow As Integer = 1 To FlxGrdRPDO.Rows.Count - 1
            If FlxGrdRPDO.GetCellCheck(wRow, RPDOColsName.Active) = CheckEnum.Checked Then
                sb.AppendLine("RPDO " & wRow & vbTab & "COB-ID 0x" & CStr(FlxGrdRPDO(wRow, RPDOColsName.ID)) & CStr(FlxGrdRPDO(wRow, RPDOColsName.NodeID)) & vbTab & "Len " & CStr(FlxGrdRPDO(wRow, RPDOColsName.TelLen)))
            End If
        Next
        For wRow As Integer = 1 To FlxGrdTPDO.Rows.Count - 1
            If FlxGrdTPDO.GetCellCheck(wRow, TPDOColsName.Active) <> CheckEnum.Checked Then Continue For
            sb.AppendLine("TPDO " & wRow & vbTab & "COB-ID 0x" & CStr(FlxGrdTPDO(wRow, TPDOColsName.ID)) & CStr(FlxGrdTPDO(wRow, TPDOColsName.NodeID)) & vbTab & "Len " & CStr(FlxGrdTPDO(wRow, TPDOColsName.TelLen)))
            If sInOutChannel.lCANopenTPDOAssign <= 0 Then Continue For
            For k As Integer = 0 To 3
                Dim lAssigned As Integer = CInt(ParValue(sInOutChannel.lCANopenTPDOAssign + (wRow - 1) * 4 + k))
                Dim lIndex As Integer = ParIndex(lAssigned)
                If lIndex <> 0 Then sb.AppendLine(vbTab & (k + 1) & vbTab & lAssigned & vbTab & Trim(Kommunikation.sParams(lIndex).sName))
            Next
        Next
        IO.File.WriteAllText(sFile, sb.ToString, Encoding.Default)
    End Sub

#End Region

#Region "Handlers"

    Private Sub frmConfigCANopen_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A cell still being edited is written before the window goes.
        FlxGrdRPDO.FinishEditing()
        FlxGrdTPDO.FinishEditing()
        RemoveHandler MainModule.AfterResetControlUnit, AddressOf AfterResetUnit
    End Sub

    Private Sub txtCanOpenConfig_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtCanOpenConfig.GetIndex(sender)
        Dim bHex As Boolean = Array.IndexOf(wHexBoxes, CInt(Index)) >= 0
        If FilterKey(e, bHex) Then WriteBox(txtCanOpenConfig(Index), lCanOpenConfigParam(Index), bHex)
    End Sub

    Private Sub txtCanOpenConfig_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Index As Short = txtCanOpenConfig.GetIndex(sender)
        StepBox(txtCanOpenConfig(Index), e, lCanOpenConfigParam(Index), Array.IndexOf(wHexBoxes, CInt(Index)) >= 0)
    End Sub

    Private Sub txtEMCYInhibitTime_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtEMCYInhibitTime.KeyPress
        If FilterKey(e, False) Then WriteBox(txtEMCYInhibitTime, sInOutChannel.lCANopenEMCYInhibitTime)
    End Sub

    Private Sub txtEMCYInhibitTime_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtEMCYInhibitTime.KeyDown
        StepBox(txtEMCYInhibitTime, e, sInOutChannel.lCANopenEMCYInhibitTime)
    End Sub

    Private Function TxTypeParam() As Integer
        Return If(sInOutChannel.lCANopenTPDOTxType > 0, sInOutChannel.lCANopenTPDOTxType + wOldTabTPDOIndex, 0)
    End Function

    ''' <summary>The SYNC count (1-240) of a cyclic synchronous TPDO.</summary>
    Private Sub txtTPDOTxType_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTPDOTxType.KeyPress
        If Not FilterKey(e, False) Then Exit Sub
        Dim fValue As Double
        If ParseBox(txtTPDOTxType.Text, False, fValue) Then
            fValue = Math.Min(Math.Max(fValue, 1), kSyncStartValueMax)
            txtTPDOTxType.Text = CStr(CInt(fValue))
        End If
        WriteBox(txtTPDOTxType, TxTypeParam())
    End Sub

    Private Sub txtTPDOTxType_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTPDOTxType.KeyDown
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then Exit Sub
        e.Handled = True
        Dim fValue As Double
        If Not ParseBox(txtTPDOTxType.Text, False, fValue) Then fValue = 1
        fValue = Math.Min(Math.Max(fValue + If(e.KeyCode = Keys.Up, 1, -1) * GetValueStep(e), 1), kSyncStartValueMax)
        txtTPDOTxType.Text = CStr(CInt(fValue))
        WriteBox(txtTPDOTxType, TxTypeParam())
    End Sub

    Private Sub cmbTPDOTxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTPDOTxType.SelectedIndexChanged
        txtTPDOTxType.Enabled = cmbTPDOTxType.SelectedIndex = 1
        If Not bFormIsLoaded Or cmbTPDOTxType.SelectedIndex < 0 Then Exit Sub
        Dim wType As Integer = wTxTypes(cmbTPDOTxType.SelectedIndex)
        If wType = 1 Then
            Dim fValue As Double
            If ParseBox(txtTPDOTxType.Text, False, fValue) AndAlso fValue >= 1 AndAlso fValue <= kSyncStartValueMax Then wType = CInt(fValue)
            txtTPDOTxType.Text = CStr(wType)
        Else
            txtTPDOTxType.Text = ""
        End If
        If ParIndex(TxTypeParam()) <> 0 AndAlso ParValue(TxTypeParam()) <> wType Then
            Kommunikation.SetValue(TxTypeParam(), wType, Handle.ToInt32)
            ShowChangeWarning()
        End If
    End Sub

    Private Sub txtTPDOHyst_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtTPDOHyst.GetIndex(sender)
        If FilterKey(e, False) Then
            WriteBox(txtTPDOHyst(Index), TPDOParam(sInOutChannel.lCANopenTPDOHyst, Index))
            GetHystInConfigValue(Index)
        End If
    End Sub

    ''' <summary>The number of the parameter sent in place k of the TPDO in front; unknown numbers are refused.</summary>
    Private Sub txtTPDOAssign_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtTPDOAssign.GetIndex(sender)
        If Not FilterKey(e, False) Then Exit Sub
        Dim lAssign As Integer = TPDOParam(sInOutChannel.lCANopenTPDOAssign, Index)
        Dim fValue As Double
        If ParseBox(txtTPDOAssign(Index).Text, False, fValue) AndAlso fValue <> 0 AndAlso Not NumberExist(CInt(fValue)) Then
            txtTPDOAssign(Index).Text = CStr(CInt(ParValue(lAssign)))
        End If
        WriteBox(txtTPDOAssign(Index), lAssign)
        ShowTPDOValues(wOldTabTPDOIndex)
    End Sub

    Private Sub txtTPDOAssign_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Index As Short = txtTPDOAssign.GetIndex(sender)
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down Then Exit Sub
        e.Handled = True
        ' Up/Down go to the next or previous parameter number that exists.
        Dim fValue As Double
        If Not ParseBox(txtTPDOAssign(Index).Text, False, fValue) Then fValue = 0
        Dim lNext As Integer = CInt(fValue)
        Dim wDir As Integer = If(e.KeyCode = Keys.Up, 1, -1)
        For wTry As Integer = 1 To 100000
            lNext += wDir
            If lNext <= 0 Then
                lNext = 0
                Exit For
            End If
            If NumberExist(lNext) Then Exit For
        Next
        txtTPDOAssign(Index).Text = CStr(lNext)
        txtTPDOAssign_KeyPress(sender, New KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Sub chkSupervisionOn_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSupervisionOn.CheckStateChanged
        ShowSupervision()
    End Sub

    Private Sub optSupervisionOpt_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ShowSupervision()
    End Sub

    ''' <summary>Digits pass; Enter takes the typed baud rate if the list has it, else shows the selected one again.</summary>
    Private Sub cmbBaudrate_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbBaudrate.KeyPress
        If e.KeyChar <> ChrW(13) Then
            If Not IsNumberKey(e.KeyChar) Then e.Handled = True
            Exit Sub
        End If
        e.Handled = True
        Dim sText As String = Trim(cmbBaudrate.Text)
        For i As Integer = 0 To cmbBaudrate.Items.Count - 1
            If cmbBaudrate.Items(i).ToString = sText Then
                If cmbBaudrate.SelectedIndex <> i Then cmbBaudrate.SelectedIndex = i
                Exit Sub
            End If
        Next
        If cmbBaudrate.SelectedIndex >= 0 Then cmbBaudrate.Text = cmbBaudrate.Items(cmbBaudrate.SelectedIndex).ToString
    End Sub

    Private Sub cmbBaudrate_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBaudrate.SelectedIndexChanged
        If Not bFormIsLoaded Or cmbBaudrate.SelectedIndex < 0 Then Exit Sub
        Dim lValue As Integer = CType(cmbBaudrate.Items(cmbBaudrate.SelectedIndex), Definitionen.Comboboxstructur).lItemdata
        If ParIndex(sInOutChannel.lCANopenBaudrate) <> 0 AndAlso ParValue(sInOutChannel.lCANopenBaudrate) <> lValue Then
            Kommunikation.SetValue(sInOutChannel.lCANopenBaudrate, lValue, Handle.ToInt32)
            ShowChangeWarning()
        End If
    End Sub

    ''' <summary>Parameter behind a PDO grid cell: the COB-ID or event timer of that row.</summary>
    Private Function PDOCellParam(ByVal flx As C1FlexGrid, ByVal iRow As Integer, ByVal iCol As Integer, ByRef bHex As Boolean) As Integer
        bHex = False
        If iRow < 1 Then Return 0
        If flx Is FlxGrdRPDO Then
            If iCol = RPDOColsName.ID AndAlso sInOutChannel.lCANopenRPDOID > 0 Then
                bHex = True
                Return sInOutChannel.lCANopenRPDOID + iRow - 1
            End If
            If iCol = RPDOColsName.EvtTim AndAlso sInOutChannel.lCANopenRPDOEvtTim > 0 Then Return sInOutChannel.lCANopenRPDOEvtTim + iRow - 1
        ElseIf flx Is FlxGrdTPDO Then
            If iCol = TPDOColsName.ID AndAlso sInOutChannel.lCANopenTPDOID > 0 Then
                bHex = True
                Return sInOutChannel.lCANopenTPDOID + iRow - 1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Enter (also sent by ValidateEdit) writes the edited COB-ID or timer and puts the value the
    ''' parameter then holds into the editor; Up/Down step it; Escape restores the cell.
    ''' </summary>
    Private Sub FlxGrd_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles FlxGrdRPDO.KeyDownEdit, FlxGrdTPDO.KeyDownEdit
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim txt As TextBox = TryCast(flx.Editor, TextBox)
        If txt Is Nothing Then Exit Sub
        Dim bHex As Boolean
        Dim lNumber As Integer = PDOCellParam(flx, e.Row, e.Col, bHex)
        Select Case e.KeyCode
            Case Keys.Escape
                txt.Text = CStr(If(flx(e.Row, e.Col), ""))
                txt.SelectAll()
                e.Handled = True
            Case Keys.Up, Keys.Down
                e.Handled = True
                If ParIndex(lNumber) = 0 Then Exit Sub
                ParamValueStepChange(lNumber, New KeyEventArgs(e.KeyData), Handle.ToInt32)
                txt.Text = ParamText(lNumber, bHex)
                txt.SelectAll()
                ShowChangeWarning()
            Case Keys.Enter
                WriteBox(txt, lNumber, bHex, False)
        End Select
    End Sub

    ''' <summary>COB-ID cells take hex digits, timer cells digits.</summary>
    Private Sub FlxGrd_KeyPressEdit(ByVal sender As Object, ByVal e As KeyPressEditEventArgs) Handles FlxGrdRPDO.KeyPressEdit, FlxGrdTPDO.KeyPressEdit
        Dim bHex As Boolean
        PDOCellParam(CType(sender, C1FlexGrid), e.Row, e.Col, bHex)
        If e.KeyChar = ChrW(13) OrElse e.KeyChar = ChrW(27) Then Exit Sub
        If IsNumberKey(e.KeyChar) Then Exit Sub
        If bHex AndAlso Char.ToUpperInvariant(e.KeyChar) Like "[A-F]" Then Exit Sub
        e.Handled = True
    End Sub

#End Region

End Class
