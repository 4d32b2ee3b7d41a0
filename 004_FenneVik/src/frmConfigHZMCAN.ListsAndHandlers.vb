' Handles the events and list setup of the HZMCAN configuration form. Tool-strip clicks choose the
' active AC module, CAN controller or PE module and reload its settings. Initializers give the
' type, error, node-network and telegram grids a fixed look. Text boxes, combo boxes, option
' buttons, check boxes and grid cells each find the parameter number behind the control, write the
' new value with SetValue and, for numeric boxes and cells, then show what the parameter table
' holds, so non-numeric input reverts to the stored value. Combo-box and option-button writes are
' skipped while bFormIsLoaded is False or bInit is True, so filling controls during setup sends
' nothing. Error masks are edited in the modal frmErrorBit, with inputs and results passed through
' shared hand-over fields that are set before the dialog opens and read right after it closes.
Option Strict Off
Option Explicit On

Partial Friend Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm


    ''' <summary>
    ''' Makes a clicked AC-module button the active node; its Tag holds the node identifier compared
    ''' against wActACModule.
    ''' </summary>
    Private Sub tsACModule_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsACModule.ItemClicked
        Dim tsb As System.Windows.Forms.ToolStripButton

        ' Alle Buttons suchen und mit checked=False belegen
        For Each tsb In tsACModule.Items
            tsb.Checked = False
        Next

        ' Settings are reloaded only when the Tag differs from the current node. Clicking the node
        ' that is already active only clears the check marks. With Option Strict Off, the Tag (an
        ' Object) is compared late-bound.
        If e.ClickedItem.Tag <> wActACModule Then
            'Neuer aktiver Knoten
            wActACModule = e.ClickedItem.Tag
            'Einstellungen zu diesem Knoten holen
            GetActACModule()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the AC-module strip, but for the CAN controller: a new Tag value becomes
    ''' wActCanCtrl and InitCanCtrl rebuilds the controller settings.
    ''' </summary>
    Private Sub tsCANControl_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsCANControl.ItemClicked
        Dim tsb As System.Windows.Forms.ToolStripButton

        ' Alle Buttons suchen und mit Checked=False belegen
        For Each tsb In tsCANControl.Items
            tsb.Checked = False
        Next

        If e.ClickedItem.Tag <> wActCanCtrl Then
            wActCanCtrl = e.ClickedItem.Tag
            InitCanCtrl()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the PE-module strip: a changed Tag becomes wActPEModule and GetActPEModule
    ''' loads that module's settings.
    ''' </summary>
    Private Sub tsPEModule_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsPEModule.ItemClicked
        Dim tsb As System.Windows.Forms.ToolStripButton

        ' Alle Buttons suchen und mit Checked=False belegen
        For Each tsb In tsPEModule.Items
            tsb.Checked = False
        Next

        If e.ClickedItem.Tag <> wActPEModule Then
            'Neuer aktiver Knoten
            wActPEModule = e.ClickedItem.Tag
            'Einstellungen zu diesem Knoten holen
            GetActPEModule()
        End If
    End Sub


    ''' <summary>
    ''' Applies one read-only, non-interactive look to any type grid passed in. The caller owns the
    ''' grid's columns and rows; this method only sets styles and flags.
    ''' </summary>
    Private Sub InitTypeList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid)
        With sObj
            ' Borders on both directions give a cell grid. Painting the empty area in the normal
            ' back color without borders makes unused space blend into the grid.
            .Styles.Item("Normal").Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            .AllowEditing = False
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            ' The last column stretches to fill the width. Resizing, dragging and dropping are
            ' switched off so the layout stays as built.
            .ExtendLastCol = True
            .AllowDrop = False
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        End With
    End Sub

    ''' <summary>
    ''' Styles the error list for display only: no cell borders, no editing, highlight or focus
    ''' frame. Rows are appended later by WriteErrorRow.
    ''' </summary>
    Private Sub InitErrList()
        With sevErrList

            ' BeginUpdate/EndUpdate bracket the style changes so the grid repaints once, and
            ' Refresh then draws the result.
            .BeginUpdate()
            .AllowEditing = False
            .Styles.Item("Normal").Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .EndUpdate()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Builds the node grid: a 40-pixel header column plus one column per node number 1 to 31, all
    ''' sharing the remaining width equally.
    ''' </summary>
    Private Sub InitNetList()
        Dim i As Short
        Dim lColWidth As Integer

        With sevNetList
            .BeginUpdate()
            .Cols.Count = 1
            .Cols.Item(0).Width = 40
            ' The "/" gives a Double, and the Integer assignment rounds it. For a grid 700 px
            ' wide: (700 - 40) / 31 = 21.29, so each node column is 21 px wide.
            lColWidth = ((.Width - .Cols.Item(0).Width) / 31)
            ' Count was set to 1, so each Cols.Add appends at index i. Column i is therefore named
            ' "Node" & i and has caption i, e.g. Node1 to Node31.
            For i = 1 To 31
                .Cols.Add()
                .Cols.Item(i).Name = "Node" & CStr(i)
                .Cols.Item(i).Caption = CStr(i)
                .Cols.Item(i).Width = lColWidth
            Next i
            With .Styles.Item("Normal")
                .Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            End With
            With .Styles.Fixed
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            End With
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            ' The grid is disabled, so it only shows node states and takes no user input.
            .Enabled = False
            .EndUpdate()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Decides which output enable check boxes and output buttons are shown for the PE module type
    ''' sType. Each output kind needs its lPEOutOnParam entry &gt; 0 and a count &gt; 0 from
    ''' GetCanPEInOut. There are two layouts: with common outputs (wMaxCommonOutputCount &gt; 0) one
    ''' shared button is used; without them each kind gets its own button.
    ''' </summary>
    Private Sub GetOutOnEnabled(ByVal sType As Short)
        Dim bVisible As Boolean

        ' Common-output layout: the separate digital and analog buttons are hidden, and cmdPWMOut
        ' serves as the single button for all output kinds.
        If sInOutChannel.wMaxCommonOutputCount > 0 Then
            cmdDigOut.Visible = False
            cmdAnalogOut.Visible = False
            bVisible = False
            ' If the common-output menu entry is unavailable, the else branch at the end hides all
            ' four check boxes and the shared button.
            If gfrmMain.MenuItemCommonOutputConfig.Available Then
                ' The actuator entry is gated on the number of actuators wPEModulActuatorAnz
                ' rather than on GetCanPEInOut. bVisible collects whether any output kind is
                ' shown.
                If lPEOutOnParam(0) > 0 And wPEModulActuatorAnz > 0 Then
                    'Aktuatoren sind angeschlossen
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEActuator).Visible = True
                    bVisible = True
                    'Fehler aktuator auch nur anzeigen wenn Aktuatoren angeschlossen sind
                    If GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEActuator, sType) = 1 And GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEEFI, sType) <> 0 Then
                        'EFI Aktiviert
                        'Alarmbit darf nicht angezeigt werden
                        cmdActuatorError.Visible = False
                    Else
                        ' The actuator error button is shown unless the actuator value is exactly
                        ' 1 while the EFI value is non-zero. Example: actuator 1, EFI 1 → hidden;
                        ' actuator 1, EFI 0 → shown.
                        cmdActuatorError.Visible = True
                    End If
                Else
                    'Keine Aktoren angeschlossen
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEActuator).Visible = False
                    cmdActuatorError.Visible = False
                End If
                ' Digital outputs need both lPEOutOnParam(1) > 0 and at least one digital output
                ' reported for this type.
                If lPEOutOnParam(1) > 0 And GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwDigitalOut, sType) > 0 Then
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDigitalOut).Visible = True
                    bVisible = True
                Else
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDigitalOut).Visible = False
                End If
                ' Same rule for the analog outputs, using lPEOutOnParam(2).
                If lPEOutOnParam(2) > 0 And GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwDA, sType) > 0 Then
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDA).Visible = True
                    bVisible = True
                Else
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDA).Visible = False
                End If
                ' Same rule for PWM outputs, using lPEOutOnParam(3).
                If lPEOutOnParam(3) > 0 And GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwPWMOut, sType) > 0 Then
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwPWMOut).Visible = True
                    bVisible = True
                Else
                    chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwPWMOut).Visible = False
                End If
                ' The shared button appears as soon as any one of the four output kinds is shown.
                cmdPWMOut.Visible = bVisible
            Else
                ' Without the common-output menu entry, no output kind can be configured in this
                ' layout, so everything is hidden.
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEActuator).Visible = False
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDigitalOut).Visible = False
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDA).Visible = False
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwPWMOut).Visible = False
                cmdPWMOut.Visible = False
            End If
        Else

            'Aktuatoren freigabe
            If lPEOutOnParam(0) > 0 And wPEModulActuatorAnz > 0 Then
                'Aktuatoren sind angeschlossen
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEActuator).Visible = True
                'Fehler aktuator auch nur anzeigen wenn Aktuatoren angeschlossen sind
                If GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEActuator, sType) = 1 And GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEEFI, sType) <> 0 Then
                    'EFI Aktiviert
                    'Alarmbit darf nicht angezeigt werden
                    cmdActuatorError.Visible = False
                Else
                    ' Separate-output layout: the actuator rules are the same as in the common
                    ' layout, but they are not tied to a menu entry here.
                    cmdActuatorError.Visible = True
                End If
            Else
                'Keine Aktoren angeschlossen
                chkPEOutOn(modCommModule.eCanPEInOut.eCanPEActuator).Visible = False
                cmdActuatorError.Visible = False
            End If
            ' bVisible is reset before each output kind so one kind's result does not carry into
            ' the next.
            bVisible = False
            ' Digital outputs are shown only if the main form's menu entry is available,
            ' lPEOutOnParam(1) > 0 and the module type has digital outputs. The check box and its
            ' own button share that result.
            If gfrmMain.MenuItemConfigDigOutputs.Available Then
                If lPEOutOnParam(1) > 0 Then
                    'digitale Ausgänge sind lizenziert
                    If GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwDigitalOut, sType) > 0 Then
                        'digitale Ausgänge sind angeschlossen
                        bVisible = True
                    End If
                End If
            End If
            ' The check box and the matching button are kept in step.
            chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDigitalOut).Visible = bVisible
            cmdDigOut.Visible = bVisible

            bVisible = False
            ' Same three-step gate for analog outputs, with the analog menu entry and
            ' lPEOutOnParam(2).
            If gfrmMain.MenuItemAnalogOutConfig.Available Then
                If lPEOutOnParam(2) > 0 Then
                    'analoge Ausgänge sind lizenziert
                    If GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwDA, sType) > 0 Then
                        'analoge Ausgänge sind angeschlossen
                        bVisible = True
                    End If
                End If
            End If
            chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwDA).Visible = bVisible
            cmdAnalogOut.Visible = bVisible

            bVisible = False
            ' Same three-step gate for PWM outputs, with the PWM menu entry and lPEOutOnParam(3).
            If gfrmMain.MenuItemPWMOutConfig.Available Then
                If lPEOutOnParam(3) > 0 Then
                    'PWM Ausgänge sind lizenziert
                    If GetCanPEInOut(modCommModule.eCanPEInOut.eCanPEHwPWMOut, sType) > 0 Then
                        'PWM Ausgänge sind angeschlossen
                        bVisible = True
                    End If
                End If
            End If
            chkPEOutOn(modCommModule.eCanPEInOut.eCanPEHwPWMOut).Visible = bVisible
            cmdPWMOut.Visible = bVisible
        End If
    End Sub

    ''' <summary>
    ''' Runs once per start of the timer. It fills the PE and AC type lists for the active entries
    ''' and then reports any start-up configuration errors.
    ''' </summary>
    Private Sub tmrHZMCANConfig_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrHZMCANConfig.Tick
        Dim sMsg As String = ""

        ' The timer disables itself first, so the work runs once for each time it is enabled.
        tmrHZMCANConfig.Enabled = False

        ' Without the activity parameter array there is nothing to check, and the error messages
        ' are not shown either.
        If lHZMCANComActivParam Is Nothing Then Exit Sub

        ' Entry 2 of lHZMCANComActivParam gates the PE type list.
        If lHZMCANComActivParam(2) > 0 Then
            'PE-Module aktiv, dann versorgen
            GetPETypeList()
        End If

        ' Entry 5 gates the AC type list.
        If lHZMCANComActivParam(5) > 0 Then
            'AS_Module aktiv
            GetACTypeList()
        End If


        ' A message in entry 2 takes precedence and is shown alone, followed by language text 1443
        ' with "xxx" replaced by the product name. Entries 0 and 1 are then not reported.
        If Not sStartConfigErr(2) = "" Then
            sMsg = sStartConfigErr(2)
            If sMsg <> "" Then NORROLIXMsgBox(sMsg & vbCrLf & sLanguage(1443).Replace("xxx", "FenneVik"), vbExclamation, Me.Text, -1)
        Else
            ' Otherwise entries 0 and 1 are joined, each followed by a line break, then text 1159
            ' is added. Example: entry 0 = "A", entry 1 = "" gives "A" + CRLF + text 1159. If both
            ' are empty, no box appears.
            If Not sStartConfigErr(0) = "" Then sMsg = sStartConfigErr(0) & vbCrLf
            If Not sStartConfigErr(1) = "" Then sMsg = sMsg & sStartConfigErr(1) & vbCrLf
            If sMsg <> "" Then NORROLIXMsgBox(sMsg & sLanguage(1159), vbExclamation, Me.Text, -1)
        End If

    End Sub

    ''' <summary>
    ''' The selection is posted with BeginInvoke so it runs after focus handling has finished. A
    ''' mouse click that gave the focus would otherwise clear the selection again.
    ''' </summary>
    Private Sub txtHZMCANConfig_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtHZMCANConfig.GetIndex(eventSender)
        BeginInvoke(Sub()
                        CType(eventSender, TextBox).SelectAll()
                    End Sub)
    End Sub
    ''' <summary>
    ''' Leaving the box commits it like Enter: the KeyPress handler is fed Chr(13) for the same
    ''' control.
    ''' </summary>
    Private Sub txtHZMCANConfig_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtHZMCANConfig.GetIndex(eventSender)
        txtHZMCANConfig_KeyPress(txtHZMCANConfig.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub


    ''' <summary>
    ''' Appends one row to the error list, with the number in column 0 and the name in column 1.
    ''' </summary>
    Public Sub WriteErrorRow(ByVal sNumber As String, ByVal sName As String)

        With sevErrList
            .Rows.Count = .Rows.Count + 1
            .Item(.Rows.Count - 1, 0) = sNumber
            ' The number is also stored as row UserData, so code can identify the row regardless
            ' of what the cell displays.
            .Rows.Item(.Rows.Count - 1).UserData = sNumber
            .Item(.Rows.Count - 1, 1) = sName
        End With

    End Sub

    ''' <summary>
    ''' Refreshes the online state of the PC node and every active entry, then shows the grey and
    ''' yellow legend labels only if the pass raised their flags.
    ''' </summary>
    Private Sub ShowHZMCANState()
        Dim i As Short

        GetPCNodeState()
        ' Both flags are cleared before polling, so only states found during this pass can make
        ' the legend labels visible.
        bOnlineGrey = False
        bOnlineYellow = False
        SetOwnNodeNumber(False)
        ' Entries 0 to 15 of lHZMCANComActivParam are checked, so the array needs at least 16
        ' entries. Only entries with a value > 0 are polled.
        For i = 0 To 15
            If lHZMCANComActivParam(i) > 0 Then
                GetNodeState(i)
            End If
        Next i
        lblColor(2).Visible = bOnlineGrey
        lblColor(3).Visible = bOnlineYellow
    End Sub

    ''' <summary>
    ''' Rebuilds the parameter set wHZMCANSet from the two node-state parameters of each active
    ''' entry.
    ''' </summary>
    Private Sub MakeHZMCANSet()
        Dim i As Short
        ' bSetInit is False while the set is rebuilt and becomes the result of MakeSet afterwards,
        ' so a failed build leaves it False.
        bSetInit = False
        Call ClearSet(wHZMCANSet, False)
        For i = 0 To 15
            If lHZMCANComActivParam(i) > 0 Then
                Call AddToSet(lCanNodeState15to01Param(i), wHZMCANSet)
                Call AddToSet(lCanNodeState31to16Param(i), wHZMCANSet)
            End If
        Next i
        bSetInit = MakeSet(wHZMCANSet)
    End Sub

    ''' <summary>
    ''' Posted select-all for the node-number boxes, for the same reason as in
    ''' txtHZMCANConfig_Enter.
    ''' </summary>
    Private Sub txtKnotenNummer_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtKnotenNummer.GetIndex(eventSender)
        BeginInvoke(Sub()
                        CType(eventSender, TextBox).SelectAll()
                    End Sub)
    End Sub
    ''' <summary>
    ''' Leaving a node-number box commits it through the KeyPress path with Chr(13).
    ''' </summary>
    Private Sub txtKnotenNummer_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtKnotenNummer.GetIndex(eventSender)
        txtKnotenNummer_KeyPress(txtKnotenNummer.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Posted select-all for the sensor node-number boxes.
    ''' </summary>
    Private Sub txtKnotenNummerSensors_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtKnotenNummerSensors.GetIndex(eventSender)
        BeginInvoke(Sub()
                        CType(eventSender, TextBox).SelectAll()
                    End Sub)
    End Sub
    ''' <summary>
    ''' Leaving a sensor node-number box commits it through the KeyPress path with Chr(13).
    ''' </summary>
    Private Sub txtKnotenNummerSensors_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtKnotenNummerSensors.GetIndex(eventSender)
        txtKnotenNummerSensors_KeyPress(txtKnotenNummerSensors.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Widens the check box's container to its right edge plus a 5 px margin, with 390 px as the
    ''' minimum. Example: X = 12, width 400 → parent width 417. Check box 2 is excluded.
    ''' </summary>
    Private Sub chkHZMCANActiv_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Short = chkHZMCANActiv.GetIndex(sender)

        If Index <> 2 Then
            chkHZMCANActiv.Item(Index).Parent.Width = Math.Max(chkHZMCANActiv.Item(Index).Location.X + chkHZMCANActiv.Item(Index).Width + 5, 390)
        End If
    End Sub

    ''' <summary>
    ''' The AC fatal-error check box writes 1 when checked and 0 otherwise to the lCanEcyParACModul
    ''' parameter.
    ''' </summary>
    Private Sub chkACFatalError_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkACFatalError.CheckStateChanged
        Dim Value As Integer = IIf(chkACFatalError.CheckState = CheckState.Checked, 1, 0)
        Call SetValue(sInOutChannel.lCanEcyParACModul, Value, Me.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' The PE fatal-error check box writes 1 or 0 the same way to lCanEcyParPEModul.
    ''' </summary>
    Private Sub chkPEFatalError_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPEFatalError.CheckStateChanged
        Dim Value As Integer = IIf(chkPEFatalError.CheckState = CheckState.Checked, 1, 0)
        Call SetValue(sInOutChannel.lCanEcyParPEModul, Value, Me.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' Edits the actuator error masks of the active PE module in frmErrorBit. Mode 2 is passed with
    ''' the first actuator, the actuator count and the module, and the result is written back after
    ''' the dialog closes.
    ''' </summary>
    Private Sub cmdActuatorError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActuatorError.Click
        Dim i As Integer
        Dim Obj As frmErrorBit
        Dim iErrorMaskStartIndex As Long
        ' The hand-over fields are shared globals. They must be set before ShowModalWindow, and
        ' the results must be read before anything else reuses them.
        wGlobalHandOver = 2
        lGlobalHandOver = wPEModulActuator
        fGlobalHandOver1 = wPEModulActuatorAnz
        fGlobalHandOver2 = wActPEModule
        Obj = New frmErrorBit
        Call ShowModalWindow(Obj)

        'Errormask IO-Value ermitteln
        iErrorMaskStartIndex = sInOutChannel.lCanActuatorErrorMask + CInt(wPEModulActuator)

        'Bei nur einem Aktuator XX Array wir verwendet (Siehe Comunication aktuator)
        If wPEModulActuatorAnz = 1 Then
            ' With one actuator the dialog's result comes back in fGlobalHandOver1, which was
            ' passed in as the count.
            Call SetValue(iErrorMaskStartIndex, fGlobalHandOver1, Me.Handle.ToInt32)
        Else
            ' With several actuators, vGlobalHandOver(i) goes to consecutive parameters after the
            ' base. Example: first actuator 3 and two actuators write mask base + 3 and base + 4.
            For i = 0 To wPEModulActuatorAnz - 1
                Call SetValue(iErrorMaskStartIndex + i, vGlobalHandOver(i), Me.Handle.ToInt32)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Opens the bit collection through the main form's menu entry, and only when that entry is
    ''' available.
    ''' </summary>
    Private Sub cmdBitColl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBitColl.Click
        If gfrmMain.MenuItemBitColl.Available Then
            gfrmMain.MenuItemBitColl.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the receive and send telegram grids with a header row and two fixed columns.
    ''' Rows.Count = 1 leaves only the header; data rows are added elsewhere and edited through the
    ''' AfterEdit handlers below.
    ''' </summary>
    Private Sub InitCMList()
        With Me.flxReceiveCM
            .BeginUpdate()
            .Cols.Count = 3
            .Rows.Fixed = 1
            .Cols.Fixed = 2
            .Rows.Count = 1
            .Styles("Normal").Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .ExtendLastCol = True
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            'Init Columns First Column
            .Styles.Fixed.WordWrap = True
            'Column Sname
            .Cols(0).Width = 110
            'Column Port
            .Cols(1).Width = 50
            'Column Value
            .Cols(2).Width = 50
            ' The value column accepts numbers of up to 6 characters, typed as Double.
            .Cols(2).DataType = GetType(Double)
            .Cols(2).MaxLength = 6
            .EndUpdate()
            .Refresh()
        End With

        With Me.flxSendCM
            .BeginUpdate()
            .Cols.Count = 6
            .Rows.Fixed = 1
            .Cols.Fixed = 2
            .Rows.Count = 1
            .Styles("Normal").Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .ExtendLastCol = True
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            'Init Columns First Column
            .Styles.Fixed.WordWrap = True
            'Column Sname
            .Cols(0).Width = 100
            'Column Type
            .Cols(1).Width = 50
            'Column Port
            .Cols(2).Width = 50
            'Column Value
            .Cols(3).Width = 90
            'Column Value
            .Cols(4).Width = 50
            'Column Value
            .Cols(5).Width = 90
            'Alignment
            .Cols(2).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            ' Column 4 holds unsigned integers of up to 6 characters, column 3 is limited to 6
            ' characters, and column 5 is read-only.
            .Cols(4).DataType = GetType(UInteger)
            .Cols(4).MaxLength = 6
            .Cols(3).MaxLength = 6
            .Cols(5).AllowEditing = False

            ' The red "Error" style is only registered here, so other code can assign it to cells.
            With .Styles.Add("Error")
                .BackColor = Color.Red
            End With
            .EndUpdate()
            .Refresh()
        End With

    End Sub


#Region " Handlers of the baud rate, error masks, node boxes and CAN-mode grids "

    ''' <summary>Item data of a combo entry (Comboboxstructur), else its index.</summary>
    Private Shared Function ComboValue(ByVal cmb As ComboBox) As Integer
        ' No selection gives -1, which every caller treats as "do not write". An entry without
        ' item data yields its list position instead.
        If cmb.SelectedIndex < 0 Then Return -1
        Dim oItem As Object = cmb.Items(cmb.SelectedIndex)
        If TypeOf oItem Is Definitionen.Comboboxstructur Then Return CType(oItem, Definitionen.Comboboxstructur).lItemdata
        Return cmb.SelectedIndex
    End Function

    ''' <summary>Writes a typed value to a parameter and shows the value it then holds.</summary>
    Private Sub WriteBoxValue(ByVal oBox As TextBox, ByVal lNumber As Integer)
        ' Parameter number 0 or less means the box has no parameter, and a number unknown to the
        ' table is skipped as well.
        If lNumber <= 0 Then Exit Sub
        Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
        If lIndex < 0 Then Exit Sub
        ' Only numeric text is written. The box is then always refreshed from sParams, so rejected
        ' input reverts to the stored value.
        If IsNumeric(oBox.Text) Then Kommunikation.SetValue(lNumber, TextToDouble(oBox.Text), Handle.ToInt32)
        oBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
        oBox.SelectAll()
    End Sub

    Private Sub cmbBaudrate_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBaudrate.SelectedIndexChanged
        ' Changes made while the form loads or initializes only fill the control and write
        ' nothing.
        If Not bFormIsLoaded Or bInit Then Exit Sub
        Dim lValue As Integer = ComboValue(cmbBaudrate)
        ' A value is written only when an entry is selected and a baud-rate parameter exists.
        If lValue >= 0 And lBaudrateParam > 0 Then Kommunikation.SetValue(lBaudrateParam, lValue, Handle.ToInt32)
    End Sub

    ''' <summary>Opens frmErrorBit for the error mask of the AC (wWhich 0) or PE module (1) and writes the result.</summary>
    Private Sub EditModuleErrorMask(ByVal wWhich As Short)
        ' The target parameter is chosen before the dialog opens. Mode 0 is the AC module, mode 1
        ' the PE module, and the actuator dialog uses 2.
        Dim lParam As Integer = If(wWhich = 0, sInOutChannel.lCanErrorMaskACModul, sInOutChannel.lCanErrorMaskPEModul)
        wGlobalHandOver = wWhich
        ' A single mask is edited: lGlobalHandOver 0 is the start and fGlobalHandOver1 1 the
        ' count. The dialog returns the result in fGlobalHandOver1.
        lGlobalHandOver = 0
        fGlobalHandOver1 = 1
        Call ShowModalWindow(New frmErrorBit)
        ' The result is written only if the module's mask parameter exists.
        If lParam > 0 Then Call SetValue(lParam, fGlobalHandOver1, Me.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' The AC module uses mask mode 0.
    ''' </summary>
    Private Sub cmdACFehlerKonfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdACFehlerKonfiguration.Click
        EditModuleErrorMask(0)
    End Sub

    ''' <summary>
    ''' The PE module uses mask mode 1.
    ''' </summary>
    Private Sub cmdPEFehlerKonfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPEFehlerKonfiguration.Click
        EditModuleErrorMask(1)
    End Sub

    ''' <summary>Option 1 (Segmente) configures the bit segments, option 0 the baud rate.</summary>
    Private Sub optSegmentOrBaudrate_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' CheckedChanged fires for the button being cleared as well as the one being set. Only the
        ' newly checked button continues, so each switch writes once.
        Dim Index As Short = optSegmentOrBaudrate.GetIndex(sender)
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        ' The display is switched even during setup; the parameter write waits until the form is
        ' loaded.
        SetSegmentOrBaud(Index)
        If bFormIsLoaded And Not bInit And lSegmentOrBaudParam > 0 Then
            Kommunikation.SetValue(lSegmentOrBaudParam, Index, Handle.ToInt32)
        End If
    End Sub

    ''' <summary>
    ''' The designer gives optHZMCANActiv the same two buttons as optSegmentOrBaudrate, and no
    ''' _optHZMCANActiv_n control exists, so there is nothing more to do than what
    ''' optSegmentOrBaudrate_CheckedChanged does for those buttons.
    ''' </summary>
    Private Sub optHZMCANActiv_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' The index from the control array picks the parameter number in lConfigHZMCANParam. The value
    ''' is written when NumericKeyPress returns True.
    ''' </summary>
    Private Sub txtHZMCANConfig_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtHZMCANConfig.GetIndex(sender)
        If NumericKeyPress(CType(sender, TextBox), e, False, False) Then WriteBoxValue(CType(sender, TextBox), lConfigHZMCANParam(Index))
    End Sub

    Private Sub txtHZMCANConfig_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Index As Short = txtHZMCANConfig.GetIndex(sender)
        ' Enter is excluded here and left to KeyPress, which the Leave handler also drives. Other
        ' keys write when StepKeyDown returns True.
        If e.KeyCode <> Keys.Enter AndAlso StepKeyDown(CType(sender, TextBox), e, 1, 0) Then WriteBoxValue(CType(sender, TextBox), lConfigHZMCANParam(Index))
    End Sub

    ''' <summary>
    ''' The node-number box writes to the kNodeNo parameter of its row in lAllValues. Once the form
    ''' is loaded, CheckAllTab rechecks the whole tab.
    ''' </summary>
    Private Sub txtKnotenNummer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtKnotenNummer.GetIndex(sender)
        If NumericKeyPress(CType(sender, TextBox), e, False, False) Then
            WriteBoxValue(CType(sender, TextBox), lAllValues(Index, kNodeNo))
            If bFormIsLoaded Then CheckAllTab()
        End If
    End Sub

    ''' <summary>
    ''' Same commit path as the KeyPress handler, for keys StepKeyDown accepts other than Enter.
    ''' </summary>
    Private Sub txtKnotenNummer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Index As Short = txtKnotenNummer.GetIndex(sender)
        If e.KeyCode <> Keys.Enter AndAlso StepKeyDown(CType(sender, TextBox), e, 1, 0) Then
            WriteBoxValue(CType(sender, TextBox), lAllValues(Index, kNodeNo))
            If bFormIsLoaded Then CheckAllTab()
        End If
    End Sub

    ''' <summary>
    ''' Sensor variant: the parameter comes from lAllSensors and CheckAllTabSensors rechecks the
    ''' tab.
    ''' </summary>
    Private Sub txtKnotenNummerSensors_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim Index As Short = txtKnotenNummerSensors.GetIndex(sender)
        If NumericKeyPress(CType(sender, TextBox), e, False, False) Then
            WriteBoxValue(CType(sender, TextBox), lAllSensors(Index, kNodeNo))
            If bFormIsLoaded Then CheckAllTabSensors()
        End If
    End Sub

    ''' <summary>
    ''' Key-step variant for the sensor node numbers. Enter is again left to KeyPress.
    ''' </summary>
    Private Sub txtKnotenNummerSensors_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim Index As Short = txtKnotenNummerSensors.GetIndex(sender)
        If e.KeyCode <> Keys.Enter AndAlso StepKeyDown(CType(sender, TextBox), e, 1, 0) Then
            WriteBoxValue(CType(sender, TextBox), lAllSensors(Index, kNodeNo))
            If bFormIsLoaded Then CheckAllTabSensors()
        End If
    End Sub

    ''' <summary>
    ''' A node-type change writes the selected item data to the kNodeType parameter of that row.
    ''' CheckAllTab runs even when nothing was written.
    ''' </summary>
    Private Sub cmbKnotenTyp_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Short = cmbKnotenTyp.GetIndex(sender)
        If Not bFormIsLoaded Or bInit Then Exit Sub
        Dim lValue As Integer = ComboValue(CType(sender, ComboBox))
        If lValue >= 0 And lAllValues(Index, kNodeType) > 0 Then Kommunikation.SetValue(lAllValues(Index, kNodeType), lValue, Handle.ToInt32)
        CheckAllTab()
    End Sub

    ''' <summary>
    ''' Sensor variant using lAllSensors and CheckAllTabSensors.
    ''' </summary>
    Private Sub cmbKnotenTypSensors_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim Index As Short = cmbKnotenTypSensors.GetIndex(sender)
        If Not bFormIsLoaded Or bInit Then Exit Sub
        Dim lValue As Integer = ComboValue(CType(sender, ComboBox))
        If lValue >= 0 And lAllSensors(Index, kNodeType) > 0 Then Kommunikation.SetValue(lAllSensors(Index, kNodeType), lValue, Handle.ToInt32)
        CheckAllTabSensors()
    End Sub

    ''' <summary>Parameter of a grid cell value: writes it and shows the value it then holds.</summary>
    Private Sub WriteGridValue(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iRow As Integer, ByVal iCol As Integer, ByVal lNumber As Integer)
        ' Same rules as WriteBoxValue, for a grid cell: no parameter, or one unknown to the table,
        ' means nothing happens and the cell is left as typed.
        If lNumber <= 0 Then Exit Sub
        Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
        If lIndex < 0 Then Exit Sub
        Dim oValue As Object = grid(iRow, iCol)
        ' An empty or non-numeric cell is not written but is still overwritten with the stored,
        ' formatted value.
        If oValue IsNot Nothing AndAlso IsNumeric(oValue) Then Kommunikation.SetValue(lNumber, TextToDouble(CStr(oValue)), Handle.ToInt32)
        grid(iRow, iCol) = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
    End Sub

    ''' <summary>The time-out column of a receive telegram row writes its time-out parameter.</summary>
    Private Sub flxReceiveCM_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceiveCM.AfterEdit
        ' Only the time-out column of data rows is handled, and header rows are ignored.
        If e.Row < flxReceiveCM.Rows.Fixed Or e.Col <> CMRxColsName.TimeOut Then Exit Sub
        Dim lNumber As Integer = 0
        ' The parameter is taken from wCMRxParams by grid row if that array covers the row.
        ' Otherwise it comes from wCMTimeOutParam at row - 1, so grid row 1 maps to
        ' wCMTimeOutParam(0). If neither applies the number stays 0 and nothing is written.
        If wCMRxParams IsNot Nothing AndAlso e.Row <= wCMRxParams.GetUpperBound(0) Then
            lNumber = wCMRxParams(e.Row)
        ElseIf e.Row - 1 <= wCMTimeOutParam.GetUpperBound(0) Then
            lNumber = wCMTimeOutParam(e.Row - 1)
        End If
        WriteGridValue(flxReceiveCM, e.Row, e.Col, lNumber)
        ' A changed time-out can change the bus load, so the display is recalculated.
        ShowBusLoad()
    End Sub

    ''' <summary>
    ''' A send telegram row writes its send rate or, for group 3, the assigned parameter number
    ''' (whose name goes to the Name column).
    ''' </summary>
    Private Sub flxSendCM_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSendCM.AfterEdit
        ' CMSendParams is indexed by grid row directly, so rows outside its bounds are ignored.
        If e.Row < flxSendCM.Rows.Fixed OrElse CMSendParams Is Nothing OrElse e.Row > CMSendParams.GetUpperBound(0) Then Exit Sub
        Select Case e.Col
            Case CMTxColsName.SendRate
                WriteGridValue(flxSendCM, e.Row, e.Col, CMSendParams(e.Row).wSendRateParam)
            Case CMTxColsName.Number
                Dim lAssign As Integer
                ' The typed number must parse as an Integer and the row must have an assignment
                ' parameter. The Name column then shows the trimmed name of the assigned
                ' parameter, or stays empty if the number is not in the table.
                If CMSendParams(e.Row).wAssingSetParam > 0 AndAlso Integer.TryParse(CStr(flxSendCM(e.Row, e.Col)), lAssign) Then
                    Kommunikation.SetValue(CMSendParams(e.Row).wAssingSetParam, lAssign, Handle.ToInt32)
                    Dim lIndex As Integer = GetParamIndexByNumber(lAssign)
                    flxSendCM(e.Row, CMTxColsName.Name) = If(lIndex >= 0, Trim(sParams(lIndex).sName), "")
                End If
            Case Else
                ' Edits in other columns change nothing, so the bus load is not recalculated.
                Exit Sub
        End Select
        ShowBusLoad()
    End Sub

    ''' <summary>The Active check box of a send telegram row switches the telegram on or off.</summary>
    Private Sub flxSendCM_CellChecked(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSendCM.CellChecked
        ' Only the Active column of data rows that have a send entry is handled.
        If e.Row < flxSendCM.Rows.Fixed OrElse e.Col <> CMTxColsName.Active OrElse CMSendParams Is Nothing OrElse e.Row > CMSendParams.GetUpperBound(0) Then Exit Sub
        If CMSendParams(e.Row).wTelOnParam <= 0 Then Exit Sub
        ' Checked writes 1 and unchecked writes 0 to the row's telegram-on parameter. The bus load
        ' is then recalculated because active telegrams add to it.
        Dim wValue As Integer = If(flxSendCM.GetCellCheck(e.Row, e.Col) = C1.Win.C1FlexGrid.CheckEnum.Checked, 1, 0)
        Kommunikation.SetValue(CMSendParams(e.Row).wTelOnParam, wValue, Handle.ToInt32)
        ShowBusLoad()
    End Sub

#End Region

End Class
