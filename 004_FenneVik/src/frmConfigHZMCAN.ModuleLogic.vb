Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' The parts of frmConfigHZMCAN its other files call but no file held: taking the NORROLIX-CAN
''' parameter numbers of sInOutChannel into the window (InitHZMCAN, InitCanCtrl, the PE and AC
''' module pages, the ALL pages and the CM telegram lists), the network status of the nodes, the
''' CAN error list, the checks of the ALL pages, the cyclic exchange and the export of the CAN codes.
''' Box layout of txtHZMCANConfig: 0-5 bit segments of the CAN controller shown (prescaler, sync
''' jump width, sampling mode, phase segment 1 and 2, propagation segment), 6 own node number,
''' 7 start time-out delay, 8 node number of the PE module shown, 9-12 PE send rates (fuel setpoint,
''' digital, analog and PWM outputs), 13 node number of the AC module shown, 14 MC node number,
''' 15 CM node number. chkHZMCANActiv 0..15 switch the DC, GC, PE, IM, MC, AC, CM, PC, 8..14 and
''' ALL communications (sInOutChannel.lCanActiveNumber).
''' </summary>
Partial Friend Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

    ''' <summary>Short names of the communications of chkHZMCANActiv 0..15 (rows of the net list).</summary>
    Private Shared ReadOnly sComName() As String = {"DC", "GC", "PE", "IM", "MC", "AC", "CM", "PC", "8", "9", "10", "11", "12", "13", "14", "ALL"}

    ''' <summary>Row of each communication in sevNetList, 0 = not shown.</summary>
    Private wNetListRow(15) As Integer

    ''' <summary>Number of PE and AC modules the definition has (consecutive type parameters).</summary>
    Private wMaxPEModules As Short
    Private wMaxACModules As Short

#Region "Parameter helpers"

    ''' <summary>lNumber when the loaded definition has it, else 0.</summary>
    Private Shared Function ParamNumber(ByVal lNumber As Integer) As Integer
        Return If(ParIndex(lNumber) <> 0, lNumber, 0)
    End Function

    Private Shared Function ParamText(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        Return GetParamFormat(lIndex, Kommunikation.sParams(lIndex).fValue, False)
    End Function

    Private Shared Function ParamName(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        Return Trim(Kommunikation.sParams(lIndex).sName & "")
    End Function

    Private Shared Function ParamUnit(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        Return Trim(Kommunikation.sParams(lIndex).sUnit & "")
    End Function

    ''' <summary>lNumber for the Short tables lAllValues and lAllSensors (0 when missing or out of their range).</summary>
    Private Shared Function ShortNumber(ByVal lNumber As Integer) As Short
        lNumber = ParamNumber(lNumber)
        Return CShort(If(lNumber > Short.MaxValue, 0, lNumber))
    End Function

    ''' <summary>Entry i of a parameter number table of sInOutChannel (0 when the table is shorter).</summary>
    Private Shared Function TableItem(ByVal lTable() As Integer, ByVal i As Integer) As Integer
        If lTable Is Nothing OrElse i > UBound(lTable) Then Return 0
        Return lTable(i)
    End Function

    ''' <summary>Number of consecutive parameters from lFirst on (one per module), at most 16.</summary>
    Private Shared Function CountModules(ByVal lFirst As Integer) As Short
        Dim w As Short = 0
        If lFirst <= 0 Then Return 0
        Do While w < 16 AndAlso ParIndex(lFirst + w) <> 0
            w = CShort(w + 1)
        Loop
        Return w
    End Function

    ''' <summary>Shows a parameter in a box; a box without parameter is disabled and empty.</summary>
    Private Sub ShowBox(ByVal oBox As TextBox, ByVal lNumber As Integer)
        oBox.Text = ParamText(lNumber)
        oBox.Enabled = lNumber > 0 And Not (oBox Is txtHZMCANConfig(6) And sInOutChannel.bNORROLIXCanNodeNoBySwitches)
    End Sub

    ''' <summary>Sets a check box from code only when it differs, so its handler writes nothing new.</summary>
    Private Shared Sub ShowCheck(ByVal oBox As CheckBox, ByVal lNumber As Integer)
        Dim bValue As Boolean = ParValue(lNumber) <> 0
        If oBox.Checked <> bValue Then oBox.Checked = bValue
        oBox.Enabled = lNumber > 0
    End Sub

    ''' <summary>Name of a module type: the value text of the type parameter, else the number.</summary>
    Private Shared Function TypeName(ByVal lTypeParam As Integer, ByVal wType As Integer) As String
        Dim lIndex As Integer = ParIndex(lTypeParam)
        If lIndex = 0 Then Return CStr(wType)
        Return GetParamFormat(lIndex, wType, True)
    End Function

#End Region

#Region "Setup"

    ''' <summary>
    ''' Takes the NORROLIX-CAN parameter numbers of sInOutChannel into the window and shows their
    ''' values. False when the loaded definition has no NORROLIX-CAN communication.
    ''' </summary>
    Private Function InitHZMCAN() As Boolean
        Dim i As Integer
        Dim bAny As Boolean = False

        ReDim lHZMCANComActivParam(15)
        ReDim lCanNodeState15to01Param(15)
        ReDim lCanNodeState31to16Param(15)
        ReDim lCanNodeState15to01(15)
        ReDim lCanNodeState31to16(15)
        ReDim bSegmExist(5)

        With sInOutChannel
            For i = 0 To 15
                lHZMCANComActivParam(i) = ParamNumber(TableItem(.lCanActiveNumber, i))
                lCanNodeState15to01Param(i) = ParamNumber(TableItem(.lCanNodeState15to01, i))
                lCanNodeState31to16Param(i) = ParamNumber(TableItem(.lCanNodeState31to16, i))
                If lHZMCANComActivParam(i) > 0 Then bAny = True
            Next

            lConfigHZMCANParam(6) = ParamNumber(.lCanMyNodeNumber)
            lConfigHZMCANParam(7) = ParamNumber(.lCanStartTimeOutDelay)
            For i = 0 To 3
                lConfigHZMCANParam(9 + i) = If(.lPESendRate > 0, ParamNumber(.lPESendRate + i), 0)
                lPEOutOnParam(i) = ParamNumber(TableItem(.lPEOutOn, i))
            Next
            lConfigHZMCANParam(14) = ParamNumber(.lCanMCNumber)
            lConfigHZMCANParam(15) = ParamNumber(.lCanCMNumber)

            wMaxPEModules = CountModules(.lCanPEType)
            wMaxACModules = CountModules(.lCanACType)
        End With

        ' The CAN controllers the definition has, one button each.
        tsCANControl.Items.Clear()
        If sInOutChannel.sCanCtrl IsNot Nothing Then
            For i = 0 To UBound(sInOutChannel.sCanCtrl)
                If ParIndex(sInOutChannel.sCanCtrl(i).lCanBaudrate) <> 0 Or ParIndex(sInOutChannel.sCanCtrl(i).lCanPrescaler) <> 0 Then
                    Dim tsb As New ToolStripButton(" CAN " & CStr(i + 1) & " ")
                    tsb.Tag = CShort(i)
                    tsCANControl.Items.Add(tsb)
                End If
            Next
        End If
        If tsCANControl.Items.Count > 0 Then wActCanCtrl = CShort(tsCANControl.Items(0).Tag)

        ' Baud rates in kbit/s.
        cmbBaudrate.Items.Clear()
        For Each lRate As Integer In {10, 20, 50, 100, 125, 250, 500, 800, 1000}
            Dim oItem As New Definitionen.Comboboxstructur
            oItem.sListName = CStr(lRate)
            oItem.lItemdata = lRate
            cmbBaudrate.Items.Add(oItem)
        Next
        InitCanCtrl()

        ' One button per PE and AC module.
        tsPEModule.Items.Clear()
        For i = 0 To wMaxPEModules - 1
            Dim tsb As New ToolStripButton("PE " & CStr(i + 1))
            tsb.Tag = CShort(i)
            tsPEModule.Items.Add(tsb)
        Next
        tsACModule.Items.Clear()
        For i = 0 To wMaxACModules - 1
            Dim tsb As New ToolStripButton("AC " & CStr(i + 1))
            tsb.Tag = CShort(i)
            tsACModule.Items.Add(tsb)
        Next
        wActPEModule = 0
        wActACModule = 0

        ' The node types the ALL pages can receive from: the communications of the unit.
        For Each cmb As ComboBox In New ComboBox() {cmbKnotenTyp(0), cmbKnotenTyp(1), cmbKnotenTyp(2), cmbKnotenTypSensors(0), cmbKnotenTypSensors(1), cmbKnotenTypSensors(2)}
            cmb.Items.Clear()
            For i = eNORROLIXCanModuleType.eDCType To eNORROLIXCanModuleType.eCMType
                Dim oItem As New Definitionen.Comboboxstructur
                oItem.sListName = sComName(i - 1)
                oItem.lItemdata = i
                cmb.Items.Add(oItem)
            Next
        Next

        InitNetListRows()
        InitCMList()
        InitCMSendList()
        InitCMRxList()
        ShowHZMCANValues()

        ' The type lists and the start messages follow once the window is up.
        sStartConfigErr(0) = ""
        sStartConfigErr(1) = ""
        sStartConfigErr(2) = ""
        tmrHZMCANConfig.Interval = 100
        tmrHZMCANConfig.Enabled = True

        Return bAny
    End Function

    ''' <summary>Takes the bit segments, baud rate and its choice of the CAN controller wActCanCtrl.</summary>
    Private Sub InitCanCtrl()
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            If sInOutChannel.sCanCtrl IsNot Nothing AndAlso wActCanCtrl <= UBound(sInOutChannel.sCanCtrl) Then
                With sInOutChannel.sCanCtrl(wActCanCtrl)
                    lConfigHZMCANParam(0) = ParamNumber(.lCanPrescaler)
                    lConfigHZMCANParam(1) = ParamNumber(.lCanSyncJumpWidth)
                    lConfigHZMCANParam(2) = ParamNumber(.lCanSamplingMode)
                    lConfigHZMCANParam(3) = ParamNumber(.lCanPhaseSegment1)
                    lConfigHZMCANParam(4) = ParamNumber(.lCanPhaseSegment2)
                    lConfigHZMCANParam(5) = ParamNumber(.lCanPropSegment)
                    lBaudrateParam = ParamNumber(.lCanBaudrate)
                    lSegmentOrBaudParam = ParamNumber(.lCanSegmentOrBaud)
                End With
            Else
                For i As Integer = 0 To 5
                    lConfigHZMCANParam(i) = 0
                Next
                lBaudrateParam = 0
                lSegmentOrBaudParam = 0
            End If
            For Each tsb As ToolStripButton In tsCANControl.Items
                tsb.Checked = (CShort(tsb.Tag) = wActCanCtrl)
            Next
            ShowCanCtrl()
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    Private Sub ShowCanCtrl()
        Dim wIndex As Integer
        Dim wSegmentOrBaud As Short = CShort(ParValue(lSegmentOrBaudParam))

        For wIndex = 0 To 5
            bSegmExist(wIndex) = lConfigHZMCANParam(wIndex) > 0
            txtHZMCANConfig(wIndex).Text = ParamText(lConfigHZMCANParam(wIndex))
        Next
        If wSegmentOrBaud = 1 Then optSegmentOrBaudrate(1).Checked = True Else optSegmentOrBaudrate(0).Checked = True
        SetSegmentOrBaud(wSegmentOrBaud)
        ' Segments without parameter stay off whatever the choice.
        For wIndex = 0 To 5
            If Not bSegmExist(wIndex) Then txtHZMCANConfig(wIndex).Enabled = False
        Next
        optSegmentOrBaudrate(0).Enabled = lSegmentOrBaudParam > 0
        optSegmentOrBaudrate(1).Enabled = lSegmentOrBaudParam > 0
        cmbBaudrate.SelectedIndex = -1
        For wIndex = 0 To cmbBaudrate.Items.Count - 1
            If CType(cmbBaudrate.Items(wIndex), Definitionen.Comboboxstructur).lItemdata = CInt(ParValue(lBaudrateParam)) Then
                cmbBaudrate.SelectedIndex = wIndex
                Exit For
            End If
        Next
        If lBaudrateParam = 0 Then cmbBaudrate.Enabled = False
    End Sub

    ''' <summary>Shows the values of every box, check box and module page.</summary>
    Private Sub ShowHZMCANValues()
        Dim i As Integer
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            For i = 0 To Math.Min(15, chkHZMCANActiv.Count - 1)
                ShowCheck(chkHZMCANActiv(i), lHZMCANComActivParam(i))
            Next
            ShowCanCtrl()
            For i = 6 To 15
                If i <> 8 And i <> 13 Then ShowBox(txtHZMCANConfig(i), lConfigHZMCANParam(i))
            Next
            For i = 0 To 3
                lblSendRate(i).Visible = lConfigHZMCANParam(9 + i) > 0
                lblSendRateUnit(i).Visible = lConfigHZMCANParam(9 + i) > 0
                txtHZMCANConfig(9 + i).Visible = lConfigHZMCANParam(9 + i) > 0
            Next
            GetActPEModule()
            GetActACModule()
            If lHZMCANComActivParam IsNot Nothing AndAlso lHZMCANComActivParam(15) > 0 AndAlso sProperties.eNORROLIXCanModule <> eNORROLIXCanModuleType.ePEType Then
                ShowALLTab()
                ShowALLTabSensors()
            End If
            ShowCMValues()
        Finally
            bFormIsLoaded = bLoaded
        End Try
        ShowTabs()
    End Sub

    ''' <summary>A communication page is shown when its activation parameter exists.</summary>
    Private Sub ShowTabs()
        Dim oPages() As C1.Win.C1Command.C1DockingTabPage = {TabPage2, TabPage3, TabPage4, TabPage5, TabPage6, TabPage7, _fraHZMCANConfig_8, TabPage9,
                                                             TabPage10, TabPage11, TabPage12, TabPage13, TabPage14, TabPage15, TabPage16, TabPage17}
        For i As Integer = 0 To 15
            oPages(i).TabVisible = lHZMCANComActivParam(i) > 0
        Next
        TabPage18.TabVisible = lHZMCANComActivParam(15) > 0 And bTabAllSensorVisible
    End Sub

    Public Sub SetLanguageText()
        Dim i As Integer

        SetFormFont(Me, "")
        Me.Text = Replace(Replace(gfrmMain.MenuItemHZMCAN.Text, "&", ""), "...", "")

        ' The boxes are labelled with the names and units of their parameters.
        For i = 0 To 5
            If lConfigHZMCANParam(i) > 0 Then
                lblSegment(i).Text = ParamName(lConfigHZMCANParam(i))
                lblSegmentUnit(i).Text = ParamUnit(lConfigHZMCANParam(i))
            End If
        Next
        If lConfigHZMCANParam(6) > 0 Then lblNodeNo.Text = ParamName(lConfigHZMCANParam(6))
        If lConfigHZMCANParam(7) > 0 Then
            lblTimeOutDelay.Text = ParamName(lConfigHZMCANParam(7))
            lblTimeOutDelayUnit.Text = ParamUnit(lConfigHZMCANParam(7))
        End If
        For i = 0 To 3
            If lConfigHZMCANParam(9 + i) > 0 Then
                lblSendRate(i).Text = ParamName(lConfigHZMCANParam(9 + i))
                lblSendRateUnit(i).Text = ParamUnit(lConfigHZMCANParam(9 + i))
            End If
            If lPEOutOnParam(i) > 0 Then chkPEOutOn(i).Text = ParamName(lPEOutOnParam(i))
        Next
        If lConfigHZMCANParam(14) > 0 Then lblTxNo.Text = ParamName(lConfigHZMCANParam(14))
        If lConfigHZMCANParam(15) > 0 Then Label1.Text = ParamName(lConfigHZMCANParam(15))
        If sInOutChannel.lCanPENumber > 0 Then lblNodeNoPE.Text = ParamName(sInOutChannel.lCanPENumber)
        If sInOutChannel.lCanPEType > 0 Then lblNodeTypePE.Text = ParamName(sInOutChannel.lCanPEType)
        If sInOutChannel.lCanACNumber > 0 Then lblNodeNoAC.Text = ParamName(sInOutChannel.lCanACNumber)
        If sInOutChannel.lCanACType > 0 Then lblNodeTypeAC.Text = ParamName(sInOutChannel.lCanACType)
        For i = 0 To Math.Min(15, chkHZMCANActiv.Count - 1)
            If lHZMCANComActivParam(i) > 0 Then chkHZMCANActiv(i).Text = ParamName(lHZMCANComActivParam(i))
        Next
        SetCMTabText()
    End Sub

#End Region

#Region "PE and AC modules"

    ''' <summary>Allowed types of the PE modules: the [PEModules] table, else the range of the type parameter.</summary>
    Private Function GetTypes(ByVal lTypeParam As Integer, ByVal bPE As Boolean) As List(Of Short)
        Dim wTypes As New List(Of Short)
        If bPE AndAlso sPEModuleTypes.Count > 0 Then
            wTypes.AddRange(sPEModuleTypes.Keys)
            wTypes.Sort()
        Else
            Dim lIndex As Integer = ParIndex(lTypeParam)
            If lIndex <> 0 Then
                For w As Integer = CInt(Math.Max(0, sParams(lIndex).fParMin)) To CInt(Math.Min(255, sParams(lIndex).fParMax))
                    wTypes.Add(CShort(w))
                Next
            End If
        End If
        Return wTypes
    End Function

    ''' <summary>
    ''' Fills the type combo and the type grid (one column per module, one row per type, "X" where
    ''' the module has the type). A type the module holds that is not allowed is added to the combo
    ''' with its code in the combo's Tag, so the combo's handler removes it once another is chosen.
    ''' </summary>
    Private Sub FillTypeList(ByVal cmb As ComboBox, ByVal grid As C1FlexGrid, ByVal sPrefix As String, ByVal lTypeFirst As Integer,
                             ByVal wModules As Short, ByVal wActModule As Short, ByVal wTypes As List(Of Short))
        Dim bLoaded As Boolean = bFormIsLoaded
        Dim wActType As Short = CShort(ParValue(lTypeFirst + wActModule))
        bFormIsLoaded = False
        Try
            cmb.Items.Clear()
            cmb.Tag = ""
            For Each w As Short In wTypes
                Dim oItem As New Definitionen.Comboboxstructur
                oItem.sListName = TypeName(lTypeFirst, w)
                oItem.lItemdata = w
                cmb.Items.Add(oItem)
            Next
            If wModules > 0 AndAlso Not wTypes.Contains(wActType) Then
                Dim oItem As New Definitionen.Comboboxstructur
                oItem.sListName = TypeName(lTypeFirst, wActType)
                oItem.lItemdata = wActType
                cmb.Items.Add(oItem)
                cmb.Tag = CStr(wActType)
            End If
            For i As Integer = 0 To cmb.Items.Count - 1
                If CType(cmb.Items(i), Definitionen.Comboboxstructur).lItemdata = wActType Then cmb.SelectedIndex = i
            Next
            cmb.Enabled = wModules > 0

            With grid
                .BeginUpdate()
                .Cols.Count = 1 + wModules
                .Rows.Count = 1 + wTypes.Count
                .Cols(0).Caption = ""
                For m As Integer = 0 To wModules - 1
                    .Cols(m + 1).Name = sPrefix & CStr(m + 1)
                    .Cols(m + 1).Caption = sPrefix & " " & CStr(m + 1)
                    .Cols(m + 1).TextAlign = TextAlignEnum.CenterCenter
                Next
                For r As Integer = 0 To wTypes.Count - 1
                    .Rows(r + 1).UserData = wTypes(r)
                    .Item(r + 1, 0) = TypeName(lTypeFirst, wTypes(r))
                    For m As Integer = 0 To wModules - 1
                        .SetUserData(r + 1, m + 1, CShort(m))
                        .Item(r + 1, m + 1) = If(CShort(ParValue(lTypeFirst + m)) = wTypes(r), "X", "")
                    Next
                Next
                .EndUpdate()
            End With
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    Private Sub GetPETypeList()
        FillTypeList(cmbPEType, sevPETypeList, "PE", sInOutChannel.lCanPEType, wMaxPEModules, wActPEModule, GetTypes(sInOutChannel.lCanPEType, True))
    End Sub

    Private Sub GetACTypeList()
        FillTypeList(cmbACType, sevACTypeList, "AC", sInOutChannel.lCanACType, wMaxACModules, wActACModule, GetTypes(sInOutChannel.lCanACType, False))
    End Sub

    ''' <summary>Shows the settings of the PE module wActPEModule.</summary>
    Private Sub GetActPEModule()
        Dim bLoaded As Boolean = bFormIsLoaded
        Dim wType As Short
        Dim i As Integer
        bFormIsLoaded = False
        Try
            For Each tsb As ToolStripButton In tsPEModule.Items
                tsb.Checked = (CShort(tsb.Tag) = wActPEModule)
            Next
            With sInOutChannel
                lPETypeParam = If(.lCanPEType > 0, ParamNumber(.lCanPEType + wActPEModule), 0)
                lConfigHZMCANParam(8) = If(.lCanPENumber > 0, ParamNumber(.lCanPENumber + wActPEModule), 0)
                ShowBox(txtHZMCANConfig(8), lConfigHZMCANParam(8))
                wType = CShort(ParValue(lPETypeParam))
                ' The first actuator of this module follows the actuators of the modules before it.
                wPEModulActuator = 0
                For i = 0 To wActPEModule - 1
                    wPEModulActuator = CShort(wPEModulActuator + GetCanPEInOut(eCanPEInOut.eCanPEActuator, CShort(ParValue(.lCanPEType + i))))
                Next
                wPEModulActuatorAnz = GetCanPEInOut(eCanPEInOut.eCanPEActuator, wType)
                lPEErrorMask = ParamNumber(.lCanErrorMaskPEModul)
                fraPEConfigErrors.Visible = lPEErrorMask > 0
                fraPEErrorFatal.Visible = .lCanEcyParPEModul > 0 AndAlso ParIndex(.lCanEcyParPEModul) <> 0
                If fraPEErrorFatal.Visible Then ShowCheck(chkPEFatalError, .lCanEcyParPEModul)
                ShowTypeError(lblPEErr, If(.lCanPETypeMeas > 0, .lCanPETypeMeas + wActPEModule, 0), GetTypes(.lCanPEType, True))
            End With
            For i = 0 To 3
                If lPEOutOnParam(i) > 0 Then ShowCheck(chkPEOutOn(i), lPEOutOnParam(i))
                ShowBox(txtHZMCANConfig(9 + i), lConfigHZMCANParam(9 + i))
            Next
            If lHZMCANComActivParam IsNot Nothing AndAlso lHZMCANComActivParam(2) > 0 Then GetPETypeList()
            GetOutOnEnabled(wType)
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    ''' <summary>Shows the settings of the AC module wActACModule.</summary>
    Private Sub GetActACModule()
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            For Each tsb As ToolStripButton In tsACModule.Items
                tsb.Checked = (CShort(tsb.Tag) = wActACModule)
            Next
            With sInOutChannel
                lACTypeParam = If(.lCanACType > 0, ParamNumber(.lCanACType + wActACModule), 0)
                lConfigHZMCANParam(13) = If(.lCanACNumber > 0, ParamNumber(.lCanACNumber + wActACModule), 0)
                ShowBox(txtHZMCANConfig(13), lConfigHZMCANParam(13))
                lACErrorMask = ParamNumber(.lCanErrorMaskACModul)
                fraACConfigErrors.Visible = lACErrorMask > 0
                fraACErrorFatal.Visible = .lCanEcyParACModul > 0 AndAlso ParIndex(.lCanEcyParACModul) <> 0
                If fraACErrorFatal.Visible Then ShowCheck(chkACFatalError, .lCanEcyParACModul)
                lblACErr.Visible = False
            End With
            If lHZMCANComActivParam IsNot Nothing AndAlso lHZMCANComActivParam(5) > 0 Then GetACTypeList()
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

    ''' <summary>
    ''' Online, a module that reports a type outside the allowed ones shows it in lblErr (the
    ''' designer text holds XXX for the type) and in the start message.
    ''' </summary>
    Private Sub ShowTypeError(ByVal lblErr As Label, ByVal lMeasParam As Integer, ByVal wTypes As List(Of Short))
        If lblErr.Tag Is Nothing OrElse CStr(lblErr.Tag) = "" Then lblErr.Tag = lblErr.Text
        Dim wMeas As Short = CShort(ParValue(lMeasParam))
        lblErr.Visible = bOnline AndAlso ParIndex(lMeasParam) <> 0 AndAlso wMeas <> 0 AndAlso Not wTypes.Contains(wMeas)
        If lblErr.Visible Then
            lblErr.Text = Replace(CStr(lblErr.Tag), "XXX", CStr(wMeas))
            If sStartConfigErr IsNot Nothing AndAlso bInit Then sStartConfigErr(0) = lblErr.Text
        End If
    End Sub

    ''' <summary>Writes the type of PE module wModule; the page and the type grid follow.</summary>
    Private Sub SetPEType(ByVal wModule As Short, ByVal wType As Short)
        If sInOutChannel.lCanPEType <= 0 Or ParIndex(sInOutChannel.lCanPEType + wModule) = 0 Then Exit Sub
        Kommunikation.SetValue(sInOutChannel.lCanPEType + wModule, wType, Handle.ToInt32)
        If wModule = wActPEModule Then
            wPEModulActuatorAnz = GetCanPEInOut(eCanPEInOut.eCanPEActuator, wType)
            GetOutOnEnabled(wType)
        End If
        GetPETypeList()
    End Sub

    ''' <summary>Writes the type of AC module wModule; the type grid follows.</summary>
    Private Sub SetACType(ByVal wModule As Short, ByVal wType As Short)
        If sInOutChannel.lCanACType <= 0 Or ParIndex(sInOutChannel.lCanACType + wModule) = 0 Then Exit Sub
        Kommunikation.SetValue(sInOutChannel.lCanACType + wModule, wType, Handle.ToInt32)
        GetACTypeList()
    End Sub

    ''' <summary>
    ''' After the analog (False) or PWM (True) output window was opened from the PE page: the
    ''' sending box of those outputs shows what its parameter holds then.
    ''' </summary>
    Private Sub SetPEOut(ByVal bPWMOrAnalog As Boolean)
        Dim wIndex As Integer = If(bPWMOrAnalog, eCanPEInOut.eCanPEHwPWMOut, eCanPEInOut.eCanPEHwDA)
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            If lPEOutOnParam(wIndex) > 0 Then ShowCheck(chkPEOutOn(wIndex), lPEOutOnParam(wIndex))
        Finally
            bFormIsLoaded = bLoaded
        End Try
    End Sub

#End Region

#Region "ALL pages"

    Private Sub InitALLTab()
        Dim r, c As Integer
        With sInOutChannel
            Dim lTable(,) As Integer = {{ .lCanAllSendSpeed, .lCanAllGetSpeed, 0, .lCanAllUseSpeed},
                                        { .lCanAllSendSpeedSetp, .lCanAllGetSpeedSetp, 0, .lCanAllUseSpeedSetp},
                                        { .lCanAllSendPower, .lCanAllGetPower, 0, .lCanAllUsePower},
                                        { .lCanAllSendACErrorStatus, .lCanAllGetACErrorStatus, 0, 0},
                                        { .lCanAllSendStatus, .lCanAllGetStatus, 0, 0},
                                        { .lCanAllSendAutoReset, 0, 0, 0},
                                        { .lCanAllSendErrorReset, 0, 0, 0}}
            For r = 0 To kAllValuesMaxLines
                For c = 0 To kAllValuesMaxColumns
                    lAllValues(r, c) = ShortNumber(lTable(r, c))
                Next
            Next
        End With
        ShowALLTab()
    End Sub

    Private Sub InitALLTabSensors()
        Dim r, c As Integer
        With sInOutChannel
            Dim lTable(,) As Integer = {{ .lCanAllSendBoost, .lCanAllGetBoost, 0, .lCanAllAssignBoost},
                                        { .lCanAllSendExhaustTemp, .lCanAllGetExhaustTemp, 0, .lCanAllAssignExhaustTemp},
                                        { .lCanAllSendFuel, .lCanAllGetFuel, 0, .lCanAllAssignFuel}}
            bTabAllSensorVisible = False
            For r = 0 To kAllSensorsMaxLines
                For c = 0 To kAllValuesMaxColumns
                    lAllSensors(r, c) = ShortNumber(lTable(r, c))
                    If lAllSensors(r, c) > 0 Then bTabAllSensorVisible = True
                Next
            Next
        End With
        ShowALLTabSensors()
        ShowTabs()
    End Sub

    ''' <summary>Selects the node type held by lNumber in a node type combo.</summary>
    Private Shared Sub ShowNodeType(ByVal cmb As ComboBox, ByVal lNumber As Integer)
        cmb.Enabled = lNumber > 0
        cmb.SelectedIndex = -1
        If lNumber <= 0 Then Exit Sub
        For i As Integer = 0 To cmb.Items.Count - 1
            If CType(cmb.Items(i), Definitionen.Comboboxstructur).lItemdata = CInt(ParValue(lNumber)) Then cmb.SelectedIndex = i
        Next
    End Sub

    Private Sub ShowALLTab()
        Dim r As Integer
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            For r = 0 To Math.Min(kAllValuesMaxLines, chkSenden.Count - 1)
                ShowCheck(chkSenden(r), lAllValues(r, kSend))
                chkSenden(r).Visible = lAllValues(r, kSend) > 0
            Next
            For r = 0 To chkEmpfangen.Count - 1
                ShowCheck(chkEmpfangen(r), lAllValues(r + 3, kNodeNo))
                chkEmpfangen(r).Visible = lAllValues(r + 3, kNodeNo) > 0
            Next
            For r = 0 To chkAnwenden.Count - 1
                ShowCheck(chkAnwenden(r), lAllValues(r, kUse))
                ShowBox(txtKnotenNummer(r), lAllValues(r, kNodeNo))
                ShowNodeType(cmbKnotenTyp(r), lAllValues(r, kNodeType))
            Next
        Finally
            bFormIsLoaded = bLoaded
        End Try
        CheckAllTab()
    End Sub

    Private Sub ShowALLTabSensors()
        Dim r As Integer
        Dim bLoaded As Boolean = bFormIsLoaded
        bFormIsLoaded = False
        Try
            For r = 0 To Math.Min(kAllSensorsMaxLines, chkSendenSensors.Count - 1)
                ShowCheck(chkSendenSensors(r), lAllSensors(r, kSend))
                ShowBox(txtKnotenNummerSensors(r), lAllSensors(r, kNodeNo))
                ShowNodeType(cmbKnotenTypSensors(r), lAllSensors(r, kNodeType))
                fraAllValueSensors(r).Visible = lAllSensors(r, kSend) > 0 Or lAllSensors(r, kNodeNo) > 0
            Next
        Finally
            bFormIsLoaded = bLoaded
        End Try
        CheckAllTabSensors()
    End Sub

    ''' <summary>
    ''' Checks a receiving row of an ALL page: the node it receives from must be a node number 1 to
    ''' 31 other than the unit's own, and its node type a switched-on communication.
    ''' </summary>
    Private Function CheckAllRow(ByVal sRow As String, ByVal lNodeNoParam As Integer, ByVal lNodeTypeParam As Integer) As String
        Dim sErr As String = ""
        Dim lNode As Integer
        Dim wType As Integer
        If lNodeNoParam > 0 Then
            lNode = CInt(ParValue(lNodeNoParam))
            If lNode < 1 Or lNode > 31 Or (lConfigHZMCANParam(6) > 0 AndAlso lNode = CInt(ParValue(lConfigHZMCANParam(6)))) Then
                sErr &= sRow & ": " & ParamName(lNodeNoParam) & " = " & CStr(lNode) & vbCrLf
            End If
        End If
        If lNodeTypeParam > 0 Then
            wType = CInt(ParValue(lNodeTypeParam))
            If wType < 1 Or wType > 16 OrElse lHZMCANComActivParam(wType - 1) = 0 OrElse ParValue(lHZMCANComActivParam(wType - 1)) = 0 Then
                sErr &= sRow & ": " & ParamName(lNodeTypeParam) & " = " & CStr(wType) & vbCrLf
            End If
        End If
        Return sErr
    End Function

    ''' <summary>Checks the receiving rows of the ALL page; the faults stand in txtAllError.</summary>
    Private Sub CheckAllTab()
        Dim sErr As String = ""
        For r As Integer = 0 To Math.Min(2, chkAnwenden.Count - 1)
            Dim bUse As Boolean = lAllValues(r, kUse) > 0 AndAlso ParValue(lAllValues(r, kUse)) <> 0
            txtKnotenNummer(r).Enabled = bUse And lAllValues(r, kNodeNo) > 0
            cmbKnotenTyp(r).Enabled = bUse And lAllValues(r, kNodeType) > 0
            If bUse Then sErr &= CheckAllRow(ParamName(lAllValues(r, kUse)), lAllValues(r, kNodeNo), lAllValues(r, kNodeType))
        Next
        txtAllError.Text = sErr
        txtAllError.Visible = sErr <> ""
    End Sub

    ''' <summary>Checks the rows of the ALL sensors page that receive; the faults stand in txtAllErrorSensors.</summary>
    Private Sub CheckAllTabSensors()
        Dim sErr As String = ""
        For r As Integer = 0 To kAllSensorsMaxLines
            Dim bUse As Boolean = lAllSensors(r, kUse) > 0 AndAlso ParValue(lAllSensors(r, kUse)) <> 0
            If bUse Then sErr &= CheckAllRow(ParamName(lAllSensors(r, kUse)), lAllSensors(r, kNodeNo), lAllSensors(r, kNodeType))
        Next
        txtAllErrorSensors.Text = sErr
        txtAllErrorSensors.Visible = sErr <> ""
    End Sub

    ''' <summary>
    ''' True (closing is cancelled) when an ALL page holds faults and the user chooses to stay and
    ''' correct them.
    ''' </summary>
    Private Function HZMCANConfigErr() As Boolean
        Dim sErr As String = ""
        If lHZMCANComActivParam IsNot Nothing AndAlso lHZMCANComActivParam(15) > 0 AndAlso ParValue(lHZMCANComActivParam(15)) <> 0 Then
            CheckAllTab()
            CheckAllTabSensors()
            sErr = txtAllError.Text & txtAllErrorSensors.Text
        End If
        If sErr = "" Then Return False
        If NORROLIXMsgBox(sErr & sLanguage(1159), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Me.Text, -1) = MsgBoxResult.Yes Then
            tabHZMCAN.SelectedTab = If(txtAllError.Text <> "", TabPage17, TabPage18)
            Return True
        End If
        Return False
    End Function

#End Region

#Region "Network status and errors"

    Private Sub InitNetListRows()
        Dim wRow As Integer = 0
        With sevNetList
            .BeginUpdate()
            .Rows.Count = 1
            For i As Integer = 0 To 15
                wNetListRow(i) = 0
                If lCanNodeState15to01Param(i) > 0 Or lCanNodeState31to16Param(i) > 0 Then
                    wRow += 1
                    .Rows.Count = wRow + 1
                    .Item(wRow, 0) = sComName(i)
                    wNetListRow(i) = wRow
                End If
            Next
            .EndUpdate()
        End With
    End Sub

    ''' <summary>Style of a net list cell: online (green), online while switched off here (grey), own node (yellow), offline (none).</summary>
    Private Function NodeStyle(ByVal lColor As Integer) As CellStyle
        Dim sName As String = "Node" & CStr(lColor)
        If Not sevNetList.Styles.Contains(sName) Then
            sevNetList.Styles.Add(sName, sevNetList.Styles.Normal).BackColor = If(lColor = 0, sevNetList.Styles.Normal.BackColor, ColorTranslator.FromOle(lColor))
        End If
        Return sevNetList.Styles(sName)
    End Function

    ''' <summary>
    ''' Shows the nodes communication Index sees on the bus: bit n-1 of the state word 15..1 and bit
    ''' n-16 of the word 31..16 mark node n online.
    ''' </summary>
    Private Sub GetNodeState(ByVal Index As Short)
        Dim wRow As Integer = wNetListRow(Index)
        Dim lOwnNode As Integer = If(lConfigHZMCANParam(6) > 0, CInt(ParValue(lConfigHZMCANParam(6))), 0)
        Dim bActive As Boolean = lHZMCANComActivParam(Index) > 0 AndAlso ParValue(lHZMCANComActivParam(Index)) <> 0
        Dim bOnlineNode As Boolean
        Dim lColor As Integer

        If wRow = 0 Then Exit Sub
        lCanNodeState15to01(Index) = If(bOnline, CInt(ParValue(lCanNodeState15to01Param(Index))), 0)
        lCanNodeState31to16(Index) = If(bOnline, CInt(ParValue(lCanNodeState31to16Param(Index))), 0)
        For wNode As Integer = 1 To 31
            If wNode <= 15 Then
                bOnlineNode = (lCanNodeState15to01(Index) And (1 << (wNode - 1))) <> 0
            Else
                bOnlineNode = (lCanNodeState31to16(Index) And (1 << (wNode - 16))) <> 0
            End If
            lColor = 0
            If bOnline And wNode = lOwnNode Then
                lColor = kNodeStateYellow
                bOnlineYellow = True
            ElseIf bOnlineNode Then
                If bActive Then
                    lColor = kNodeStateGreen
                Else
                    lColor = kNodeStateGrey
                    bOnlineGrey = True
                End If
            End If
            sevNetList.SetCellStyle(wRow, wNode, NodeStyle(lColor))
        Next
    End Sub

    ''' <summary>The PC row shows this program's link: online it sees the unit's own node.</summary>
    Private Sub GetPCNodeState()
        If lHZMCANComActivParam Is Nothing Then Exit Sub
        If wNetListRow(7) = 0 And lHZMCANComActivParam(7) > 0 And bOnline Then
            ' Without state words of its own the PC row is added once, for the own node mark.
            With sevNetList
                .Rows.Count = .Rows.Count + 1
                wNetListRow(7) = .Rows.Count - 1
                .Item(wNetListRow(7), 0) = sComName(7)
            End With
        End If
    End Sub

    ''' <summary>The column of the unit's own node number is headed "*n" (bClear: plain again).</summary>
    Private Sub SetOwnNodeNumber(ByVal bClear As Boolean)
        Dim lOwnNode As Integer = If(lConfigHZMCANParam(6) > 0, CInt(ParValue(lConfigHZMCANParam(6))), 0)
        For wNode As Integer = 1 To Math.Min(31, sevNetList.Cols.Count - 1)
            sevNetList.Cols(wNode).Caption = If(Not bClear And wNode = lOwnNode, "*" & CStr(wNode), CStr(wNode))
        Next
    End Sub

    ''' <summary>The CAN error list: every CAN error parameter of the definition with its value.</summary>
    Private Sub SetErrors()
        With sevErrList
            .BeginUpdate()
            If .Cols.Count < 2 Then .Cols.Count = 2
            .Rows.Count = 1
            .EndUpdate()
        End With
        With sInOutChannel
            For Each lNumber As Integer In { .lCanTxBufferStateNumber, .lCanRxBufferStateNumber, .lCanRxTimeoutNumber, .lCanTypeMismatchNumber,
                                            .lCanPEErrorNumber, .lCanACErrorNumber, .lCanActuatorError}
                If ParIndex(lNumber) <> 0 Then
                    WriteErrorRow(CStr(lNumber), ParamName(lNumber) & If(bOnline, " = " & ParamText(lNumber), ""))
                End If
            Next
        End With
    End Sub

#End Region

#Region "Cyclic exchange and status"

    ''' <summary>Cyclic exchange with the unit: the node states are read and shown.</summary>
    Public Sub MainLoop()
        If lHZMCANComActivParam Is Nothing Then Exit Sub
        If Not bOnline Then Exit Sub
        If Not bSetInit Then MakeHZMCANSet()
        If bSetInit Then StartSet(wHZMCANSet)
        ShowHZMCANState()
        If bSetInit Then ReadSet(wHZMCANSet)
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0,
                                      Optional ByVal bParamChangeApply As Boolean = False)
        Dim sTmpSystemName As String

        If lHZMCANComActivParam Is Nothing Then Exit Sub
        Select Case eStatus
            Case eCommStatus.eChangeToOnline
                ShowHZMCANValues()
                SetErrors()
                MainLoop()

            Case eCommStatus.eChangeToOffline
                bSetInit = False
                ShowHZMCANState()
                SetErrors()

            Case eCommStatus.eVersionChange
                bVersionChange = False
                sTmpSystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
                If sMySystemName <> sTmpSystemName Then
                    If InitHZMCAN() Then
                        SetLanguageText()
                        sMySystemName = sTmpSystemName
                        bSetInit = False
                        bVersionChange = True
                    Else
                        Me.Close()
                    End If
                End If

            Case eCommStatus.eVersionChangeParamsLoaded
                If bVersionChange Then
                    bVersionChange = False
                    ShowHZMCANValues()
                    MainLoop()
                End If

            Case eCommStatus.eParamAccessChange
                fraHZMCANConfig_1.Enabled = bFullAccess
                fraPEActiv.Enabled = bFullAccess
                fraACActiv.Enabled = bFullAccess

            Case eCommStatus.eParamsChanged
                ShowHZMCANValues()

            Case eCommStatus.eChangeParDef
                Me.Close()
        End Select
    End Sub

#End Region

#Region "CM telegrams"

    Private Sub InitCMSendList()
        Dim lRows As New List(Of Integer)
        Dim i As Integer

        For i = 0 To UBound(wCMTxActivParam)
            If ParIndex(wCMTxActivParam(i)) <> 0 Then lRows.Add(i)
        Next
        ReDim CMSendParams(lRows.Count)
        With flxSendCM
            .BeginUpdate()
            .Rows.Count = 1 + lRows.Count
            For r As Integer = 1 To lRows.Count
                i = lRows(r - 1)
                CMSendParams(r).wTelOnParam = wCMTxActivParam(i)
                CMSendParams(r).wSendRateParam = ParamNumber(wCMTxSendRateParam(i))
                CMSendParams(r).wAssingSetParam = ParamNumber(wCMTxAssignParam(i))
                .Rows(r).UserData = wCMGroup(i)
                .Item(r, CMTxColsName.Tel) = If(i <= UBound(sCMTxTelName), sCMTxTelName(i), ParamName(wCMTxActivParam(i)))
            Next
            .EndUpdate()
        End With
        bCMSendInit = lRows.Count > 0
    End Sub

    Private Sub InitCMRxList()
        Dim lRows As New List(Of Integer)
        Dim i As Integer

        For i = 0 To UBound(wCMTimeOutParam)
            If ParIndex(wCMTimeOutParam(i)) <> 0 Then lRows.Add(i)
        Next
        ReDim wCMRxParams(lRows.Count)
        With flxReceiveCM
            .BeginUpdate()
            .Rows.Count = 1 + lRows.Count
            For r As Integer = 1 To lRows.Count
                i = lRows(r - 1)
                wCMRxParams(r) = wCMTimeOutParam(i)
                ' The command telegram (Tel_10) and the value telegrams.
                .Rows(r).UserData = If(i = 0, 1, 2)
                .Item(r, CMRxColsName.Tel) = sCMRxTelName(i)
            Next
            .EndUpdate()
        End With
        bCMRxInit = lRows.Count > 0
    End Sub

    Private Sub ShowCMValues()
        If bCMSendInit Then
            For r As Integer = 1 To flxSendCM.Rows.Count - 1
                flxSendCM.SetCellCheck(r, CMTxColsName.Active, If(ParValue(CMSendParams(r).wTelOnParam) <> 0, CheckEnum.Checked, CheckEnum.Unchecked))
                If CMSendParams(r).wSendRateParam > 0 Then flxSendCM(r, CMTxColsName.SendRate) = ParamText(CMSendParams(r).wSendRateParam)
                If CMSendParams(r).wAssingSetParam > 0 Then flxSendCM(r, CMTxColsName.Number) = ParamText(CMSendParams(r).wAssingSetParam) : flxSendCM(r, CMTxColsName.Name) = ParamName(CInt(ParValue(CMSendParams(r).wAssingSetParam)))
            Next
        End If
        If bCMRxInit Then
            For r As Integer = 1 To flxReceiveCM.Rows.Count - 1
                flxReceiveCM(r, CMRxColsName.TimeOut) = ParamText(wCMRxParams(r))
            Next
        End If
        ShowBusLoad()
    End Sub

    ''' <summary>Telegrams per second of the switched-on CM send telegrams that have a send rate.</summary>
    Private Function GetTelegramCount() As Double
        Dim fCount As Double = 0
        If Not bCMSendInit Then Return 0
        For r As Integer = 1 To flxSendCM.Rows.Count - 1
            If ParValue(CMSendParams(r).wTelOnParam) <> 0 AndAlso ParValue(CMSendParams(r).wSendRateParam) > 0 Then
                fCount += 1 / ParValue(CMSendParams(r).wSendRateParam)
            End If
        Next
        Return fCount
    End Function

    ''' <summary>
    ''' Bus load in percent of fTelegramsPerSecond at the baud rate of the controller shown, with
    ''' 135 bits per 8-byte standard frame (stuff bits included). 0 when the baud rate is unknown.
    ''' </summary>
    Private Function GetBusLoad(ByVal fTelegramsPerSecond As Double) As Integer
        Dim fBaud As Double = ParValue(lBaudrateParam) * 1000
        If fBaud <= 0 Then Return 0
        Return CInt(Math.Round(fTelegramsPerSecond * 135 / fBaud * 100))
    End Function

    ''' <summary>The switched-on CM send telegrams: name, CAN identifier (from the name, "Tel_20" = 0x20) and group.</summary>
    Private Function GetExportTelegrams() As List(Of KeyValuePair(Of String, Integer))
        Dim oList As New List(Of KeyValuePair(Of String, Integer))
        If Not bCMSendInit Then Return oList
        For r As Integer = 1 To flxSendCM.Rows.Count - 1
            If ParValue(CMSendParams(r).wTelOnParam) <> 0 Then
                Dim sTel As String = CStr(flxSendCM(r, CMTxColsName.Tel))
                Dim lId As Integer
                If Integer.TryParse(Mid(sTel, InStr(sTel, "_") + 1), Globalization.NumberStyles.HexNumber, Nothing, lId) Then
                    oList.Add(New KeyValuePair(Of String, Integer)(sTel, lId))
                End If
            End If
        Next
        Return oList
    End Function

    ''' <summary>Writes the switched-on CM send telegrams as a CAN database (*.dbc) file.</summary>
    Private Sub ExportCustomerModuldDBC(ByVal sFilename As String)
        Dim sb As New System.Text.StringBuilder
        Dim sNode As String = ConvertNameForDBC(sMySystemName)
        sb.AppendLine("VERSION """"")
        sb.AppendLine()
        sb.AppendLine("NS_ :")
        sb.AppendLine()
        sb.AppendLine("BS_:")
        sb.AppendLine()
        sb.AppendLine("BU_: " & sNode)
        sb.AppendLine()
        For Each oTel As KeyValuePair(Of String, Integer) In GetExportTelegrams()
            sb.AppendLine("BO_ " & CStr(oTel.Value) & " " & ConvertNameForDBC(oTel.Key) & ": 8 " & sNode)
            sb.AppendLine()
        Next
        IO.File.WriteAllText(sFilename, sb.ToString)
    End Sub

    ''' <summary>Writes the switched-on CM send telegrams as a PCAN symbol (*.sym) file.</summary>
    Private Sub ExportCustomerModulSym(ByVal sFilename As String)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("FormatVersion=5.0 // Do not edit this line!")
        sb.AppendLine("Title=""" & sMySystemName & """")
        sb.AppendLine()
        sb.AppendLine("{SEND}")
        For Each oTel As KeyValuePair(Of String, Integer) In GetExportTelegrams()
            sb.AppendLine()
            sb.AppendLine("[" & oTel.Key & "]")
            sb.AppendLine("ID=" & Hex(oTel.Value) & "h")
            sb.AppendLine("DLC=8")
        Next
        IO.File.WriteAllText(sFilename, sb.ToString)
    End Sub

#End Region

End Class
