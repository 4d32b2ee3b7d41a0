' Shows one selected map as a 3D chart with an optional value grid, and lets the user switch maps,
' edit, reload, send or save values, rotate the view, print, and tune the instrument display
' colours. Handlers read and write shared module state such as wMapIndex, fMapValue, sMap and the
' bEditValues, bMapFormInit and bMapFormActualize flags; the init and actualize flags make change
' handlers return early while the form is filling its own controls. Map switching saves the
' current map's settings before NewMap loads the next one, and closing asks once about unsent
' changes before settings and window position are stored.
Option Strict Off
Option Explicit On

Imports C1.C1Preview
Imports C1.Win.C1Chart3D
Imports C1.Win.C1Preview

Partial Friend Class frmMap
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Sets every caption from the sLanguage table; the title, edit frame and several buttons pick
    ''' one of two texts by bMeasOrEditMap. After the first initialisation it also reloads all maps,
    ''' and calls NewMap only when the parameter file has changed.
    ''' </summary>
    Sub SetLanguageText()
        Call SetFormFont(Me, "")
        ' If sMap(wMapIndex) cannot be read, the catch sets the title without the map name rather
        ' than failing the whole caption update.
        Try
            Text = IIf(bMeasOrEditMap, sLanguage(393), sLanguage(231)) & " - " & Trim(sMap(wMapIndex).sName)
        Catch ex As Exception
            Text = IIf(bMeasOrEditMap, sLanguage(393), sLanguage(231))
        End Try
        sMsgBoxTitle = sLanguage(237) & ": " & IIf(bMeasOrEditMap, sLanguage(393), sLanguage(231))
        frameOptions.Text = sLanguage(228)
        fraEditMap.Text = IIf(bMeasOrEditMap, sLanguage(394), sLanguage(245))
        frameBorders.Text = sLanguage(229)
        chkCornerPoints.Text = sLanguage(38)
        chkGridMode.Text = sLanguage(98)
        chkInterpol.Text = sLanguage(39)
        chkActivateMap.Text = sLanguage(257)
        chkDirectToGovernor.Text = sLanguage(244)
        cmdRotate.Text = sLanguage(230)
        cmdPrint.Text = sLanguage(157)
        cmdClose.Text = sLanguage(168)
        ' Matches StartStop: text 13 while the live point is hidden, text 14 while it is shown.
        cmdStartStop.Text = IIf(Not bShowCurrentPoint, sLanguage(13), sLanguage(14))
        If bEditValues Then
            cmdEditValues.Text = IIf(bMeasOrEditMap, sLanguage(788), sLanguage(232)) & " <<"
        Else
            cmdEditValues.Text = IIf(bMeasOrEditMap, sLanguage(788), sLanguage(232)) & " >>"
        End If
        cmdReload.Text = IIf(bMeasOrEditMap, sLanguage(264), sLanguage(235))
        cmdInsert.Text = sLanguage(233)
        cmdDelete.Text = sLanguage(258)
        cmdSendData.Text = sLanguage(234)
        cmdSaveData.Text = sLanguage(813)
        cmdDefaultMap.Text = sLanguage(475)

        fraCompareParam.Text = sLanguage(837)
        optMeasureParamNo(0).Text = sLanguage(838)
        optMeasureParamNo(1).Text = sLanguage(836)
        optMeasureParamNo(2).Text = sLanguage(835)

        ' While bMapFormInit is set only captions are refreshed, so initialisation code can call
        ' this without reloading the maps.
        If bMapFormInit Then Exit Sub
        InitAllMaps((Not sParFileChanged.bChangedParFile))
        If sParFileChanged.bChangedParFile Then NewMap()
    End Sub

    ''' <summary>
    ''' Projects a map point to a horizontal screen coordinate: it shifts each axis to its Graph
    ''' minimum, turns the X/Y plane by fRotateAngle degrees and combines the three parts with
    ''' fMapFactXX, fMapFactXY and fMapFactXZ around fZeroX. Example: at 90 degrees cos is about 0
    ''' and sin is 1, so the turned X becomes -(Y - Graph(1).g_min) and the turned Y becomes the
    ''' original X offset.
    ''' </summary>
    Function XConvert3D(ByVal X As Single, ByVal Y As Single, ByVal z As Single) As Double
        Dim fXOffset As Double
        ' fXOffset keeps the original offset because X is overwritten before Y is computed from it.
        ' Do not reorder these lines.
        fXOffset = X - Graph(0).g_min
        X = fXOffset * System.Math.Cos(fRotateAngle * System.Math.PI / 180) - (Y - Graph(1).g_min) * System.Math.Sin(fRotateAngle * System.Math.PI / 180)
        Y = fXOffset * System.Math.Sin(fRotateAngle * System.Math.PI / 180) + (Y - Graph(1).g_min) * System.Math.Cos(fRotateAngle * System.Math.PI / 180)
        z = z - Graph(2).g_min
        XConvert3D = fZeroX + fMapFactXX * X + fMapFactXY * Y + fMapFactXZ * z
    End Function

    Function YConvert3D(ByVal X As Single, ByVal Y As Single, ByVal z As Single) As Double
        Dim fResult As Double
        Return fResult
    End Function

    ''' <summary>
    ''' Bilinear interpolation of the current map's Z table at (fXValue, fYValue). On each axis it
    ''' finds the lower grid index and a fraction from 0 to 1, clamping to the first or last used
    ''' point. It then interpolates along X on two adjacent Y rows and blends those two results by
    ''' the Y fraction.
    ''' </summary>
    Function Intpol3D(ByVal fXValue As Double, ByVal fYValue As Double) As Double
        Dim z1, z2, z3 As Double
        Dim fTempQuotX As Double
        Dim fTempQuotY As Double
        Dim iTempxa, iTempyi As Short

        ' Searching starts at the last used point; trailing entries that still hold the axis
        ' default value are treated as unused and skipped.
        iTempxa = wUsedPointsX - 1
        iTempyi = wUsedPointsY - 1

        Do While iTempxa > 0 And fMapValue(wMapIndex).X(iTempxa) = fMapValue(wMapIndex).fXDefaultValue
            iTempxa = iTempxa - 1
        Loop

        ' If only one X point is used, or the value lies at or below the first point, the fraction
        ' is 0 and index 0 is used. Example: X = 0, 10, 20 then defaults; 15 stops the search at
        ' index 1 and gives (15 - 10) / (20 - 10) = 0.5, while 25 gives fraction 1 on the segment
        ' 1 to 2.
        If (iTempxa = 0 Or fXValue <= fMapValue(wMapIndex).X(0)) Then
            fTempQuotX = 0
            iTempxa = 0
        ElseIf fXValue >= fMapValue(wMapIndex).X(iTempxa) Then
            fTempQuotX = 1
            iTempxa = iTempxa - 1
        Else
            ' Walks down until the point below the value is found; a value equal to a grid point
            ' lands on the upper end of the segment with fraction 1.
            Do
                iTempxa = iTempxa - 1
            Loop While fXValue <= fMapValue(wMapIndex).X(iTempxa)
            fTempQuotX = (fXValue - fMapValue(wMapIndex).X(iTempxa)) / (fMapValue(wMapIndex).X(iTempxa + 1) - fMapValue(wMapIndex).X(iTempxa))
        End If

        ' Same search on the Y axis, using the Y default value to find the last used point.
        Do While iTempyi > 0 And fMapValue(wMapIndex).Y(iTempyi) = fMapValue(wMapIndex).fYDefaultValue
            iTempyi = iTempyi - 1
        Loop

        If (iTempyi = 0 Or fYValue <= fMapValue(wMapIndex).Y(0)) Then
            fTempQuotY = 0
            iTempyi = 0
        ElseIf fYValue >= fMapValue(wMapIndex).Y(iTempyi) Then
            fTempQuotY = 1
            iTempyi = iTempyi - 1
        Else
            Do
                iTempyi = iTempyi - 1
            Loop While fYValue <= fMapValue(wMapIndex).Y(iTempyi)
            fTempQuotY = (fYValue - fMapValue(wMapIndex).Y(iTempyi)) / (fMapValue(wMapIndex).Y(iTempyi + 1) - fMapValue(wMapIndex).Y(iTempyi))
        End If

        ' Example: z(1,0)=2 and z(2,0)=4 give z1=3 at fraction 0.5; z(1,1)=6 and z(2,1)=8 give
        ' z2=7; a Y fraction of 0.25 then gives 3 + (7 - 3) * 0.25 = 4.
        z1 = (fMapValue(wMapIndex).z(iTempxa + 1, iTempyi) - fMapValue(wMapIndex).z(iTempxa, iTempyi)) * fTempQuotX + fMapValue(wMapIndex).z(iTempxa, iTempyi)
        z2 = (fMapValue(wMapIndex).z(iTempxa + 1, iTempyi + 1) - fMapValue(wMapIndex).z(iTempxa, iTempyi + 1)) * fTempQuotX + fMapValue(wMapIndex).z(iTempxa, iTempyi + 1)
        z3 = (z2 - z1) * fTempQuotY + z1
        Intpol3D = z3
    End Function

    ''' <summary>
    ''' Redraws only after loading and outside init or map switching, so state set programmatically
    ''' does not cause repeated redraws.
    ''' </summary>
    Private Sub chkCornerPoints_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCornerPoints.CheckStateChanged
        If bFormIsLoaded Then
            If bMapFormInit Then Exit Sub
            If bMapFormActualize Then Exit Sub
            Chrt3D.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Focus entering any control other than the grid disables Insert and Delete; these line
    ''' operations are only offered while a grid cell is in use.
    ''' </summary>
    Private Sub chkCornerPoints_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCornerPoints.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Checking the box marks the map for direct transfer; if it already has unsaved changes the
    ''' user chooses between sending them now and reloading, which discards them. The message text
    ''' depends on bOnline.
    ''' </summary>
    Private Sub chkDirectToGovernor_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirectToGovernor.CheckStateChanged
        Dim wValue As Short
        If bFormIsLoaded Then
            If bMapFormInit Then Exit Sub
            If chkDirectToGovernor.CheckState = System.Windows.Forms.CheckState.Checked Then
                fMapValue(wMapIndex).bValuesDirectToGov = True
                If fMapValue(wMapIndex).bValuesChanged = True Then
                    If bOnline Then
                        wValue = 239
                    Else
                        wValue = 704
                    End If
                    If NORROLIXMsgBox(sLanguage(wValue), MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, sMsgBoxTitle, -1) = MsgBoxResult.Yes Then
                        SendData()
                    Else
                        Call ReloadData(False, -1)
                    End If
                End If
            Else
                fMapValue(wMapIndex).bValuesDirectToGov = False
            End If
        End If
    End Sub
    Private Sub chkDirectToGovernor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirectToGovernor.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub chkGridMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGridMode.CheckStateChanged
        If bFormIsLoaded Then
            If bMapFormInit Then Exit Sub
            If bMapFormActualize Then Exit Sub
            ' Unchecked selects wMapMode 1 and checked selects 0; the map is then repainted in
            ' that mode.
            If chkGridMode.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                If wMapMode <> 1 Then
                    wMapMode = 1
                End If
            Else
                If wMapMode <> 0 Then
                    wMapMode = 0
                End If
            End If

            PaintMapNew()
        End If
    End Sub
    Private Sub chkGridMode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGridMode.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub chkInterpol_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInterpol.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmbMap_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMap.SelectedIndexChanged

        If bFormIsLoaded = False Then Exit Sub
        ' bChangeInstrument is cleared before the guards, so it is reset even when the change
        ' comes from initialisation code.
        bChangeInstrument = False

        If bMapFormInit = True Or bMapFormActualize = True Then Exit Sub

        sCmbSelected = cmbMap.Items(cmbMap.SelectedIndex)
        ' Choosing the map already shown does nothing, so its settings are not saved and reloaded
        ' again.
        If wMapIndex = sCmbSelected.lItemdata Then Exit Sub

        ' bMapFormActualize stays set while the old map's settings are saved and the new map is
        ' loaded, so handlers fired by control updates in between return early.
        bMapFormActualize = True

        Call SaveIniMap()
        NewMap()
        bMapFormActualize = False

    End Sub
    Private Sub cmbMap_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMap.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdClose_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggles edit mode and moves the map combo to a late tab position while editing, so tabbing
    ''' goes through the edit controls first. bChangeEditValues is set only while buttons and layout
    ''' are rebuilt.
    ''' </summary>
    Private Sub cmdEditValues_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditValues.Click
        bChangeEditValues = True
        If bEditValues = True Then
            bEditValues = False
            cmbMap.TabIndex = 1
        Else
            bEditValues = True
            cmbMap.TabIndex = 131
        End If
        GetNextIndex()

        CheckButtons()

        ResizeForm()
        bChangeEditValues = False

        ' On entering edit mode, full access puts the caret in the first editable grid cell;
        ' otherwise CheckAccess greys the grid and locks the controls.
        If bEditValues Then
            If bFullAccess Then
                NextFocus((0))
            Else
                CheckAccess()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The arrow on the edit button shows whether the edit panel is open. Edit actions are visible
    ''' only in edit mode with full access; measurement maps offer only reload and save, and other
    ''' maps show all actions only if at least one axis may be changed.
    ''' </summary>
    Private Sub CheckButtons()
        If bEditValues = False Then
            cmdEditValues.Text = IIf(bMeasOrEditMap, sLanguage(788), sLanguage(232)) & " >>"
        Else
            cmdEditValues.Text = IIf(bMeasOrEditMap, sLanguage(788), sLanguage(232)) & " <<"
        End If

        If Not bEditValues Or bFullAccess = False Then
            cmdReload.Visible = False
            cmdSendData.Visible = False
            cmdSaveData.Visible = False
            cmdInsert.Visible = False
            cmdDelete.Visible = False
            chkDirectToGovernor.Visible = False
        Else
            cmdEditValues.Text = IIf(bMeasOrEditMap, sLanguage(788), sLanguage(232)) & " <<"
            cmdSaveData.Visible = True
            If bMeasOrEditMap Then
                cmdReload.Visible = True
                cmdSendData.Visible = False
                cmdInsert.Visible = False
                cmdDelete.Visible = False
                chkDirectToGovernor.Visible = False
            Else
                If sMap(wMapIndex).bChangeXAllowed Or sMap(wMapIndex).bChangeYAllowed Or sMap(wMapIndex).bChangeZAllowed Then
                    cmdReload.Visible = True
                    cmdSendData.Visible = True
                    cmdInsert.Visible = True
                    cmdDelete.Visible = True
                    chkDirectToGovernor.Visible = True
                Else
                    cmdReload.Visible = False
                    cmdSendData.Visible = False
                    cmdInsert.Visible = False
                    cmdDelete.Visible = False
                    chkDirectToGovernor.Visible = False
                End If
            End If
        End If

    End Sub

    Private Sub cmdEditValues_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditValues.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInsert.Click
        InsertLine()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        DeleteLine()
    End Sub

    ''' <summary>
    ''' The wait cursor covers the slow preview setup and is restored after PrintCurve returns,
    ''' including when PrintCurve has shown an error.
    ''' </summary>
    Public Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        'For the long waiting during creating preview setup
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call PrintCurve()

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub PrintCurve()
        Dim prntMap As frmPrint
        Dim prevContMap As New C1.Win.C1Preview.C1PrintPreviewControl
        Dim prevMap As New C1.C1Preview.C1PrintDocument

        Try
            ' The on-screen chart is saved to sCloneChart, and the print chart is given
            ' transparent backgrounds and no borders so it prints without the screen frame.
            sCloneChart = Chrt3D.SaveChartToString()
            Chrt3DPrint.ChartArea.Style.BackColor = System.Drawing.Color.Transparent
            Chrt3DPrint.ChartArea.Style.BackColor2 = System.Drawing.Color.Transparent
            Chrt3DPrint.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart3D.BorderStyleEnum.None
            Chrt3DPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
            Chrt3DPrint.BackColor = System.Drawing.Color.Transparent

            ' Communication timeouts are changed while the report renders; the Finally restores
            ' them even if rendering throws.
            CommChangeTimeOut(False)
            Try
                RenderReport(New System.Drawing.Printing.PrinterSettings, prevMap)
            Finally
                CommChangeTimeOut(True)
            End Try
            ' The rendered document goes to a modal print window whose caption includes the
            ' selected map name; any error is shown as its full exception text.
            prntMap = New frmPrint(prevMap, 2, 2, ": " & cmbMap.SelectedItem.ToString())
            ShowModalWindow(prntMap)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub cmdPrint_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Enter

        cmdInsert.Enabled = False
        cmdDelete.Enabled = False

    End Sub

    Private Sub cmdReload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReload.Click
        ReloadData(False, -1)
    End Sub

    Private Sub cmdReload_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReload.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Rotation runs on tmrRotate; printing is disabled while the view turns.
    ''' </summary>
    Private Sub cmdRotate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRotate.Click
        If bRotate = False Then
            bRotate = True
            cmdPrint.Enabled = False
            tmrRotate.Enabled = True
        Else
            bRotate = False
            cmdPrint.Enabled = True
            tmrRotate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each timer tick turns the view 2 degrees further around the Z axis.
    ''' </summary>
    Private Sub Rotation()
        Chrt3D.ChartArea.View.RotationZ += -2
    End Sub

    Private Sub cmdRotate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRotate.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmdSendData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendData.Click
        SendData()
    End Sub

    Private Sub cmdSendData_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendData.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub cmdStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click
        StartStop()
    End Sub

    ''' <summary>
    ''' Toggles the live current-point display; printing is disabled while it is shown.
    ''' </summary>
    Private Sub StartStop()
        If bShowCurrentPoint Then
            cmdStartStop.Text = sLanguage(13)
            cmdPrint.Enabled = True
            bShowCurrentPoint = False
        Else
            cmdStartStop.Text = sLanguage(14)
            cmdPrint.Enabled = False
            bShowCurrentPoint = True
        End If

    End Sub
    Private Sub cmdStartStop_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Enter
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub frmMap_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.GotFocus
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Key presses go to the shared handler with this form as the target.
    ''' </summary>
    Private Sub frmMap_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Asks once about unsent map changes before closing. The Finally copies the final Cancel value
    ''' into bCloseCanceling on every exit path, including early returns.
    ''' </summary>
    Private Sub frmMap_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim wTest As Short
        Dim wMap As Short
        Dim iAnswer As Integer

        Try
            eventArgs.Cancel = False
            If bMapFormInit = True Then Exit Sub

            ' A running rotation is stopped through the button's own handler, so the timer and the
            ' print button are reset too.
            If bRotate Then cmdRotate.PerformClick()

            If bOnline Then
                wTest = 239
            Else
                wTest = 704
            End If

            If bGraphikMenuMap = False Then Exit Sub

            ' Maps are checked from index 1 to wMaxMapCount; the first changed map triggers a
            ' single prompt. Yes sends all maps, No closes without sending, and Cancel shows the
            ' form again and stops the close.
            For wMap = 1 To wMaxMapCount
                If fMapValue(wMap).bValuesChanged Then
                    iAnswer = NORROLIXMsgBox(sLanguage(wTest), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation, sMsgBoxTitle, -1)
                    If iAnswer = MsgBoxResult.Yes Then
                        SendAllData()
                    ElseIf iAnswer = MsgBoxResult.Cancel Then
                        If Not Me.Visible Then Me.Show()
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                    Exit For
                End If
            Next
        Finally
            Me.bCloseCanceling = eventArgs.Cancel
        End Try
    End Sub

    Private Sub frmMap_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If bFormIsLoaded = False Then Exit Sub

        If bMapFormInit = False And Me.WindowState <> FormWindowState.Minimized Then ResizeForm()
    End Sub

    ''' <summary>
    ''' Stores map settings when the form was opened from the graphics menu, leaves edit mode with a
    ''' layout rebuild, and saves the window position under a key chosen by map type.
    ''' </summary>
    Private Sub frmMap_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        If bMapFormInit = True Then Exit Sub
        If bGraphikMenuMap = True Then
            SaveIniMap()
            Call SaveIniMapIndex()
        End If
        If bFormWaitingActive = False Then Me.Visible = False
        If bEditValues = True Then
            bEditValues = False
            bChangeEditValues = True
            ResizeForm()
            bChangeEditValues = False
        End If

        IniSavePos(Me, IIf(bMeasOrEditMap, "3DMeasMap", "3DMap"))

        If bMeasOrEditMap Then
            ' Clears the active flag for this map type only.
            bMeasMapActive = False
        Else
            bEditMapActive = False
        End If

        ' Instrument settings are saved only for hardware type 610.
        If sVersion.lHardwareTyp = 610 Then SaveIniInstrument()
    End Sub
    Private Sub lblColor_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = lblColor.GetIndex(eventSender)

        ' Double-clicking a colour label opens the colour dialog with its current colour and
        ' applies the result.
        lblColor(Index).BackColor = ColorFromOle(GetColor(ColorTranslator.ToOle(lblColor(Index).BackColor)))


    End Sub

    ''' <summary>
    ''' Returns the chosen colour as an OLE value, or lOldColor unchanged if the dialog is
    ''' cancelled. bModalWindowActive is raised while the dialog is open, then set from whether
    ''' other modal forms remain open.
    ''' </summary>
    Private Function GetColor(ByRef lOldColor As Integer) As Integer
        Dim oColorDialog As New System.Windows.Forms.ColorDialog
        GetColor = lOldColor
        With oColorDialog
            .Color = ColorFromOle(lOldColor)

            bModalWindowActive = True
            If .ShowDialog(gfrmMain) = System.Windows.Forms.DialogResult.OK Then
                GetColor = ColorTranslator.ToOle(.Color)
            End If
            bModalWindowActive = isModalFormsOpened()

        End With

    End Function

    Private Sub optMeasureParamNo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = optMeasureParamNo.GetIndex(eventSender)
        If bFormIsLoaded = False Then Exit Sub
        ' Switching radio buttons raises this event for both buttons; only the newly checked one
        ' is handled. wInstrumentActiv is 1-based.
        If eventSender.Checked = False Then Exit Sub
        wInstrumentActiv = Index + 1


        ' The active instrument is stored even when bChangeInstrument suppresses the rebuild.
        If bChangeInstrument Then Exit Sub
        InitInstrumentParams()

        PaintInstruments()

        ' Default layout puts the two displays at opposite sides of the frame with the second
        ' colour label and button below the first.
        picDisplay(0).Left = lblColor(0).Left
        picDisplay(1).Left = fraMeasure.Width - picDisplay(1).Width - lblColor(0).Left
        lblColor(1).Top = lblColor(0).Top + lblColor(0).Height + 1
        cmdParam(1).Top = lblColor(1).Top - 2
        ' Index is reused as the loop counter. A display whose numeric value does not exist is
        ' hidden; when the second one is missing, the first display is centred and the second row
        ' moves up onto the first.
        For Index = 0 To 1
            lblColor(Index).Visible = True
            cmdParam(Index).Visible = True
            picDisplay(Index).Visible = True
            If Not sInstrument(wInstrumentActiv).bNumerExist(Index) Then
                lblColor(Index).Visible = False
                cmdParam(Index).Visible = False
                picDisplay(Index).Visible = False
                If Index = 1 Then
                    picDisplay(0).Left = (fraInstrument.Width - picDisplay(0).Width) / 2
                    picDisplay(1).Left = picDisplay(0).Left
                    lblColor(1).Top = lblColor(0).Top
                    cmdParam(1).Top = cmdParam(0).Top
                End If
            End If
        Next Index

    End Sub

    Private Sub picDisplay_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = picDisplay.GetIndex(eventSender)

        ' Same colour selection as for the labels, applied to the display background.
        picDisplay(Index).BackColor = ColorFromOle(GetColor(ColorTranslator.ToOle(picDisplay(Index).BackColor)))


    End Sub

    Private Sub picMap_GotFocus()
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub picMapEdit_GotFocus()
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub picOptions_GotFocus()
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds a "Textstyle" style from the grid's normal style. Without full access, every cell
    ''' except the top-left corner gets it in grey and right-aligned, direct transfer is unchecked
    ''' and map activation is disabled.
    ''' </summary>
    Private Sub CheckAccess()
        Dim intRowcnt, wCellCount As Short
        Dim aCellstyle As C1.Win.C1FlexGrid.CellStyle
        aCellstyle = FlxGrd.Styles.Add("Textstyle", FlxGrd.Styles.Normal)
        CheckButtons()

        If bFullAccess = False Then
            aCellstyle.ForeColor = System.Drawing.Color.Gray
            aCellstyle.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            For intRowcnt = 0 To FlxGrd.Rows.Count - 1
                For wCellCount = 0 To FlxGrd.Cols.Count - 1
                    If intRowcnt = 0 And wCellCount = 0 Then
                    Else
                        FlxGrd.SetCellStyle(intRowcnt, wCellCount, aCellstyle)
                    End If
                Next wCellCount
            Next intRowcnt

            ' Unchecking runs the checkbox handler, which clears bValuesDirectToGov once the form
            ' is loaded and not initialising.
            chkDirectToGovernor.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkActivateMap.Enabled = False
        Else
            Call GetMaxIndex()
            GetNextIndex()
            ' With full access, map activation is enabled only when the map has a nonzero
            ' activation parameter.
            If (sMap(wMapIndex).lActivateParam <> 0) Then chkActivateMap.Enabled = True Else chkActivateMap.Enabled = False
        End If
    End Sub

    Private Sub tmrRotate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrRotate.Tick
        ' bRotate is checked again, so a tick already queued after rotation stops does not turn
        ' the view.
        If bRotate Then
            Rotation()
        End If
    End Sub

    Private Sub txtMax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMax.GetIndex(eventSender)
        ' Select-all is posted to run after the current focus message, so the click that gave
        ' focus does not clear the selection.
        Me.BeginInvoke(New System.Action(Sub()
                                             txtMax(Index).SelectionStart = 0
                                             txtMax(Index).SelectionLength = Len(txtMax(Index).Text)
                                         End Sub))
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub txtMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMax.GetIndex(eventSender)
        ' Leaving the field sends an Enter key to the key handler so the typed value is applied
        ' exactly as if Enter had been pressed.
        txtMax_KeyPress(txtMax(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        ' A negative GetKeyState means the key is down. Tab without Shift from the last max field
        ' in edit mode moves on into the grid.
        If GetKeyState(Keys.Tab) < 0 And GetKeyState(Keys.ShiftKey) >= 0 And Index = txtMax.Count - 1 And bEditValues Then
            NextFocus((0))
        End If
    End Sub

    Private Sub txtMin_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMin.GetIndex(eventSender)
        Me.BeginInvoke(New System.Action(Sub()
                                             txtMin(Index).SelectionStart = 0
                                             txtMin(Index).SelectionLength = Len(txtMin(Index).Text)
                                         End Sub))
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False
    End Sub

    Private Sub txtMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = txtMin.GetIndex(eventSender)
        txtMin_KeyPress(txtMin(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    Private Sub cmdEditValues_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditValues.Leave
        ' Shift+Tab from the edit button in edit mode goes backwards into the grid at the last Z
        ' cell.
        If GetKeyState(Keys.Tab) < 0 And GetKeyState(Keys.ShiftKey) < 0 And bEditValues Then
            NextFocus(2)
        End If
    End Sub

    ''' <summary>
    ''' Starts grid editing on the first axis the current map allows, beginning at the axis wAxis: 0
    ''' tries X, then Y, then Z; 1 tries Y, then Z; 2 tries Z only. If nothing is editable, focus
    ''' returns to the edit button. Errors from StartEditing are ignored.
    ''' </summary>
    Private Sub NextFocus(ByRef wAxis As Short)
        Dim wMaxX As Short
        Dim wMaxY As Short

        On Error Resume Next

        With sMap(wMapIndex)
            If .bChangeXAllowed = True And wAxis = 0 Then
                ' Row 0 holds the X axis values and column 0 the Y axis values, so (0,1) is the
                ' first X cell and (1,0) the first Y cell.
                FlxGrd.StartEditing(0, 1)
            ElseIf .bChangeYAllowed = True And (wAxis = 0 Or wAxis = 1) Then
                FlxGrd.StartEditing(1, 0)
            ElseIf .bChangeZAllowed = True Then
                ' The last used X and Y points are found by skipping trailing default values, and
                ' 1 is added to each for the header row and column. Example: sMaxParCount.X = 7
                ' with X(5) to X(7) at the default gives wMaxX = 4, so editing starts in column 5.
                wMaxX = sMap(wMapIndex).sMaxParCount.X
                Do While wMaxX > 0 And fMapValue(wMapIndex).X(wMaxX) = fMapValue(wMapIndex).fXDefaultValue
                    wMaxX = wMaxX - 1
                Loop
                wMaxY = sMap(wMapIndex).sMaxParCount.Y
                Do While wMaxY > 0 And fMapValue(wMapIndex).Y(wMaxY) = fMapValue(wMapIndex).fYDefaultValue
                    wMaxY = wMaxY - 1
                Loop
                FlxGrd.StartEditing(wMaxY + 1, wMaxX + 1)
            Else
                Me.cmdEditValues.Focus()
            End If
        End With


    End Sub
End Class
