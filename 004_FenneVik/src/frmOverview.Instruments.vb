' Shows up to five radial gauges, each with a main and a second pointer, plus rows of sensor,
' switch and two sets of selectable parameter values, and lets the user choose what each gauge
' pointer or parameter row shows. Clicking an instrument or parameter label opens
' frmOvChangeIndication as a modal dialog, and the choice goes in and out through the shared
' globals lGlobalHandOver, fGlobalHandOver1, fGlobalHandOver2 and wGlobalReturnValue. After a
' change the timer is paused, the sInstrument or lShowNumber arrays are updated, and the display
' and communication set are rebuilt. The timer repaints the pointers each tick, or restarts and
' rereads the set while bActualize is set. Choices and window position are saved to the registry
' when the form closes.
Partial Friend Class frmOverview
	Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' One gauge pointer slot. lNumber of 0 means the slot is unassigned. fValue is scaled against
    ''' the fGraphMin..fGraphMax range to place the pointer.
    ''' </summary>
    Private Structure InstrumentStruct
        Dim lNumber As Integer
        Dim fGraphMin As Double
        Dim fGraphMax As Double
        Dim fValue As Double
    End Structure


    ''' <summary>
    ''' Snaps the client width to the nearest instrument frame edge. With frames 200 wide and right
    ''' edges 210, 430 and 650, a width of 600 first fails at i=2 (600 &lt; 650+100) and becomes
    ''' 650, while a width of 500 fails at i=1 (500 &lt; 430+100) and becomes 430. If the form is
    ''' wider than every test, the width stays unchanged.
    ''' </summary>
    Private Sub frmOverview_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim i As Short

        For i = 0 To 4
            If ClientSize.Width < fraInstrument(i).Right + CInt(fraInstrument(0).Width / 2) Then
                ClientSize = New System.Drawing.Size(fraInstrument(i).Right, ClientSize.Height)
                Exit For
            End If
        Next i

        ' Cuts the height so the last sensor row is fully visible with a 12 px margin below it.
        ' The loop reads rows 1..29, which exist only after LoadItem has built them.
        For i = 1 To 29
            If ClientSize.Height < fraSensor.Top + fraSensorElem(i).Bottom Then
                ClientSize = New System.Drawing.Size(ClientSize.Width, fraSensor.Top + fraSensorElem(i - 1).Bottom + 12)
                Exit For
            End If
        Next i

    End Sub

    Private Sub frmOverview_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' The overview's communication set is cleared before anything else, so no more reads
            ' for it are pending once the form is gone.
            Kommunikation.ClearSet(wOverviewSetNumber, True)

            OverviewEnd()

            ' Clearing the global reference lets other code see that the overview form is closed.
            gfrmOverview = Nothing

        Catch ex As Exception

            ' Any failure during shutdown is shown to the user and not rethrown, so the form still
            ' closes.
            MessageBox.Show(ex.ToString())

        End Try

    End Sub


    ''' <summary>
    ''' Stores the window position under the "Overview" key, then the gauge and parameter
    ''' assignments.
    ''' </summary>
    Private Sub OverviewEnd()

        Try


            IniSavePos(Me, "Overview")

            SaveIniParams()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Private Sub panFirstSetParamName_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panFirstSetParamName.GetIndex(eventSender)
        Dim wIndex As Short

        ' First-set rows 0..29 map to lShowNumber slots 82..111. The second set adds another 30,
        ' giving slots 112..141, so both sets together fill the 60 slots that SaveIniParams
        ' writes.
        wIndex = Index + 82
        ChangeVacantParam(wIndex)

    End Sub


    Private Sub panFirstSetParamName_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panFirstSetParamName.GetIndex(sender)

        ' The hover tooltip uses the row's name label Tag as its title. The value handlers below
        ' reuse the name label's Tag, so hovering over either label gives the same heading.
        SetToolTipTitle(panFirstSetParamName(Index), panFirstSetParamName(Index).Tag)
    End Sub


    Private Sub panFirstSetParamValue_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panFirstSetParamValue.GetIndex(eventSender)
        Dim wIndex As Short

        wIndex = Index + 82
        ChangeVacantParam(wIndex)

    End Sub

    Private Sub panFirstSetParamValue_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panFirstSetParamValue.GetIndex(sender)

        SetToolTipTitle(panFirstSetParamValue(Index), panFirstSetParamName(Index).Tag)
    End Sub


    Private Sub panInstrumentName_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panInstrumentName.GetIndex(eventSender)
        Dim wIndex As Short

        ' Instrument labels map straight to sInstrument 0..4, which are the main pointers of
        ' gauges 0..4.
        wIndex = Index
        ChangeInstrumentNumber(wIndex)

    End Sub

    Private Sub panInstrumentName_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panInstrumentName.GetIndex(sender)

        SetToolTipTitle(panInstrumentName(Index), panInstrumentName(Index).Tag)
    End Sub


    Private Sub panInstrumentValue_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panInstrumentValue.GetIndex(eventSender)
        Dim wIndex As Short

        wIndex = Index
        ChangeInstrumentNumber(wIndex)

    End Sub


    Private Sub panInstrumentValue_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panInstrumentValue.GetIndex(sender)

        SetToolTipTitle(panInstrumentValue(Index), panInstrumentName(Index).Tag)
    End Sub


    Private Sub panSecondSetParamName_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panSecondSetParamName.GetIndex(eventSender)
        Dim wIndex As Short

        wIndex = Index + 82 + 30
        ChangeVacantParam(wIndex)

    End Sub


    Private Sub panSecondSetParamName_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panSecondSetParamName.GetIndex(sender)

        SetToolTipTitle(panSecondSetParamName(Index), panSecondSetParamName(Index).Tag)
    End Sub


    Private Sub panSecondSetParamValue_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panSecondSetParamValue.GetIndex(eventSender)
        Dim wIndex As Short

        wIndex = Index + 82 + 30
        ChangeVacantParam(wIndex)

    End Sub


    Private Sub panSecondSetParamValue_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panSecondSetParamValue.GetIndex(sender)

        SetToolTipTitle(panSecondSetParamValue(Index), panSecondSetParamName(Index).Tag)
    End Sub


    Private Sub panShowName_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panShowName.GetIndex(eventSender)
        Dim wIndex As Short

        ' Show labels add 5 and so select slots 5..9. PaintZeiger draws these slots as the second
        ' pointer ("Pointer_2") on the gauge with the same index.
        wIndex = Index + 5
        ChangeInstrumentNumber(wIndex)

    End Sub

    Private Sub panShowName_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panShowName.GetIndex(sender)

        SetToolTipTitle(panShowName(Index), panShowName(Index).Tag)
    End Sub


    Private Sub panShowValue_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = panShowValue.GetIndex(eventSender)
        Dim wIndex As Short

        wIndex = Index + 5
        ChangeInstrumentNumber(wIndex)

    End Sub


    Private Sub panShowValue_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = panShowValue.GetIndex(sender)

        SetToolTipTitle(panShowValue(Index), panShowName(Index).Tag)
    End Sub


    Private Sub tmrOverview_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrOverview.Tick


        ' Nothing happens while offline, so the gauges keep their last drawn positions.
        If Kommunikation.bOnline Then 'Online

            If Not bActualize Then

                For i As Short = 0 To 4
                    ' The second pointer is only repainted through PaintZeiger. It therefore moves
                    ' only when the gauge's main slot is assigned.
                    If sInstrument(i).lNumber <> 0 Then

                        Call PaintZeiger(i)

                    End If
                Next i

            Else
                ' The order matters here: the set is started, the display is rebuilt from current
                ' data, and then a new read of the set is requested.
                Kommunikation.StartSet(wOverviewSetNumber)
                ShowOverview()
                Kommunikation.ReadSet(wOverviewSetNumber)

            End If

        End If

    End Sub


    ''' <summary>
    ''' Passes the slot's current number and graph range to the dialog through globals. A value of 0
    ''' for both range globals marks an unassigned slot. wGlobalReturnValue is set to 1 here and to
    ''' 0 in ChangeVacantParam.
    ''' </summary>
    Public Sub ChangeInstrumentNumber(ByRef wIndex As Short)

        Dim lOldInstrumentNumber As Integer
        Dim oframPtr As frmOvChangeIndication
        lOldInstrumentNumber = sInstrument(wIndex).lNumber
        lGlobalHandOver = sInstrument(wIndex).lNumber
        If (lOldInstrumentNumber = 0) Then
            fGlobalHandOver1 = 0
            fGlobalHandOver2 = 0
        Else
            fGlobalHandOver1 = sInstrument(wIndex).fGraphMin
            fGlobalHandOver2 = sInstrument(wIndex).fGraphMax
        End If
        wGlobalReturnValue = 1
        ' The tooltip is switched off while the modal dialog is open and switched back on
        ' afterwards.
        C1ToolTip.Active = False
        oframPtr = New frmOvChangeIndication
        MainModule.ShowModalWindow(oframPtr)
        RefreshOpenForms()
        C1ToolTip.Active = True
        ' A value of -1 in lGlobalHandOver means the dialog was cancelled, so nothing is changed.
        If (lGlobalHandOver = -1) Then
            Exit Sub
        End If
        ' The timer is stopped so a tick cannot paint or read the set while the slot and the set
        ' are being rebuilt.
        tmrOverview.Enabled = False
        sInstrument(wIndex).lNumber = lGlobalHandOver
        sInstrument(wIndex).fGraphMin = fGlobalHandOver1
        sInstrument(wIndex).fGraphMax = fGlobalHandOver2
        InitInstrumentParams()
        If Kommunikation.bOnline Then
            ShowOverview()
            ' A change of range alone only needs a redraw. A new instrument number also needs the
            ' overview set rebuilt so the new value is read.
            If (lOldInstrumentNumber <> sInstrument(wIndex).lNumber) Then 'Neue Instrumentnummer --> Set neu anlegen
                MakeOverviewSet()
            End If

        Else

            ShowOverviewOffline()
        End If
        tmrOverview.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes under "Overview\Recent\&lt;system name&gt;", so each system keeps its own
    ''' assignments.
    ''' </summary>
    Public Sub SaveIniParams()

        Dim i As Short

        Dim sSystem As String = ""

        sSystem = "Overview\Recent\" & sMySystemName


        'Instrumente
        For i = 0 To 9
            With sInstrument(i)
                SetRegistry(sSystem, "Number" & Trim(CStr(i)), .lNumber)
                SetRegistry(sSystem, "GraphMin" & Trim(CStr(i)), .fGraphMin)
                SetRegistry(sSystem, "GraphMax" & Trim(CStr(i)), .fGraphMax)
            End With
        Next i


        'Vacant Einträge
        For i = 0 To 59
            ' Only positive show numbers are stored. Otherwise the value is deleted, so a missing
            ' entry means unassigned. Str(i) puts a leading space before non-negative numbers,
            ' which gives names like "VacantShowNumber 0". Any code reading these entries must
            ' build the same names.
            If lShowNumber(i + 82) > 0 Then

                SetRegistry(sSystem, "VacantShowNumber" & Str(i), lShowNumber(i + 82))
            Else
                DelRegistryValue(sSystem, "VacantShowNumber" & Str(i))
            End If


        Next i

    End Sub

    ''' <summary>
    ''' Keeps the button frame on the bottom edge of the client area. When bOpenConfigFile is set,
    ''' it also stretches the sensor, switch and parameter frames to the available height.
    ''' </summary>
    Private Sub ResizeForm()

        Dim iFrmDisplayWidtht As Integer

        ' With On Error Resume Next, a failing assignment is skipped and the rest of the layout
        ' still runs.
        On Error Resume Next
        If Me.WindowState <> FormWindowState.Minimized Then

            iFrmDisplayWidtht = Me.ClientRectangle.Bottom

            fraButtons.Top = iFrmDisplayWidtht - fraButtons.Height

            If bOpenConfigFile Then
                fraButtons.Left = fraInstrument(1).Left
                ' The sensor frame ends 7 px above the bottom. Both parameter frames are 24 px
                ' shorter than it, and the set-parameter frame matches it.
                fraSensor.Height = iFrmDisplayWidtht - fraSensor.Top - 7
                fraSwitch.Height = fraButtons.Top - fraSwitch.Top
                fraFirstSetParam.Height = fraSensor.Height - 24
                fraSecondSetParam.Height = fraFirstSetParam.Height
                fraSetParam.Height = fraSensor.Height
            Else

                fraButtons.Left = fraInstrument(0).Left
            End If


        End If

    End Sub


    ''' <summary>
    ''' Builds rows 1..29 for the sensor and both parameter lists, and rows 1..25 for switches. Each
    ''' new row copies its size, left edge and the six listed label properties from row 0. Each row
    ''' is stacked 6 px below the previous one.
    ''' </summary>
    Private Sub LoadItem()
        Dim intCount As Short
        Dim sProperty(5) As String

        sProperty(0) = "Visible"
        sProperty(1) = "Size"
        sProperty(2) = "Left"
        sProperty(3) = "String_Alignment"
        sProperty(4) = "TextColor"
        sProperty(5) = "BottomEdgeColor"

        'Sensor
        fraSensorElem(0).BringToFront()
        For intCount = 1 To 29

            Dim controlPanel As New Panel

            controlPanel.Parent = fraSensor
            controlPanel.Size = fraSensorElem(0).Size
            controlPanel.Left = fraSensorElem(0).Left

            With controlPanel
                .Name = "_fraSensorElem_" & CStr(intCount)
                ' Each new control is registered in its control array before it is placed. Lookups
                ' such as fraSensorElem(intCount) further down depend on this registration.
                fraSensorElem.SetIndex(controlPanel, intCount)
            End With

            Dim aout As New Label3D

            With aout
                .Name = "_panSensorName_" & CStr(intCount)
                panSensorName.SetIndex(aout, intCount)


            End With

            Dim avout As New Label3D

            With avout
                .Name = "_panSensorValue_" & CStr(intCount)
                panSensorValue.SetIndex(avout, intCount)


            End With

            Dim aeout As New Label3D

            With aeout
                .Name = "_panSensorUnit_" & CStr(intCount)
                panSensorUnit.SetIndex(aeout, intCount)


            End With


            'Sensor
            fraSensorElem(intCount).Parent = fraSensor
            fraSensorElem(intCount).Top = fraSensorElem(intCount - 1).Bottom + 6
            ' Row 0 was brought to the front and each new row is sent to the back, so earlier rows
            ' stay on top where rows overlap.
            fraSensorElem(intCount).SendToBack()

            panSensorName(intCount).Parent = fraSensorElem(intCount)
            panSensorValue(intCount).Parent = fraSensorElem(intCount)
            panSensorUnit(intCount).Parent = fraSensorElem(intCount)
            CopyProperties(panSensorName(0), panSensorName(intCount), sProperty)
            CopyProperties(panSensorValue(0), panSensorValue(intCount), sProperty)
            CopyProperties(panSensorUnit(0), panSensorUnit(intCount), sProperty)

        Next intCount
        'Switch


        fraSwitchElem(0).BringToFront()
        For intCount = 1 To 25

            Dim controlPanel As New Panel

            controlPanel.Parent = fraSwitch
            controlPanel.Size = fraSwitchElem(0).Size
            controlPanel.Left = fraSwitchElem(0).Left

            With controlPanel
                .Name = "_fraSwitchElem_" & CStr(intCount)
                fraSwitchElem.SetIndex(controlPanel, intCount)
            End With

            Dim aout As New Label3D

            With aout
                ' Each switch row holds two name/value pairs, with label indices 2n and 2n+1. Row
                ' 3, for example, holds labels 6 and 7.
                .Name = "_panSwitchName_" & CStr(intCount * 2)
                panSwitchName.SetIndex(aout, intCount * 2)

            End With

            Dim avout As New Label3D

            With avout
                .Name = "_panSwitchValue_" & CStr(intCount * 2)
                panSwitchValue.SetIndex(avout, intCount * 2)


            End With

            aout = New Label3D

            With aout
                .Name = "_panSwitchName_" & CStr(intCount * 2 + 1)
                panSwitchName.SetIndex(aout, intCount * 2 + 1)

            End With

            avout = New Label3D

            With avout
                .Name = "_panSwitchValue_" & CStr(intCount * 2 + 1)
                panSwitchValue.SetIndex(avout, intCount * 2 + 1)


            End With

            fraSwitchElem(intCount).Parent = fraSwitch
            fraSwitchElem(intCount).Top = fraSwitchElem(intCount - 1).Bottom + 6
            fraSwitchElem(intCount).SendToBack()
            panSwitchName(intCount * 2).Parent = fraSwitchElem(intCount)
            panSwitchValue(intCount * 2).Parent = fraSwitchElem(intCount)
            panSwitchName(intCount * 2 + 1).Parent = fraSwitchElem(intCount)
            panSwitchValue(intCount * 2 + 1).Parent = fraSwitchElem(intCount)
            CopyProperties(panSwitchName(0), panSwitchName(intCount * 2), sProperty)
            CopyProperties(panSwitchValue(0), panSwitchValue(intCount * 2), sProperty)
            ' The odd labels copy from template 1 and the even labels from template 0, so the
            ' right-hand pair keeps the second column's look.
            CopyProperties(panSwitchName(1), panSwitchName(intCount * 2 + 1), sProperty)
            CopyProperties(panSwitchValue(1), panSwitchValue(intCount * 2 + 1), sProperty)




        Next intCount
        'First SetParam
        fraFirstSetParamElem(0).BringToFront()
        For intCount = 1 To 29

            Dim controlPanel As New Panel

            controlPanel.Parent = fraFirstSetParam
            controlPanel.Size = fraFirstSetParamElem(0).Size
            controlPanel.Left = fraFirstSetParamElem(0).Left

            With controlPanel
                .Name = "_fraFirstSetParamElem_" & CStr(intCount)
                fraFirstSetParamElem.SetIndex(controlPanel, intCount)
            End With

            Dim aout As New Label3D

            With aout
                .Name = "_panFirstSetParamName_" & CStr(intCount)
                panFirstSetParamName.SetIndex(aout, intCount)


            End With
            ' Only the parameter-list labels get click and hover handlers, since these rows are
            ' the only ones the user can reassign here.
            AddHandler aout.Click, AddressOf panFirstSetParamName_ClickEvent
            AddHandler aout.MouseMove, AddressOf panFirstSetParamName_MouseMove



            Dim avout As New Label3D

            With avout
                .Name = "_panFirstSetParamValue_" & CStr(intCount)
                panFirstSetParamValue.SetIndex(avout, intCount)


            End With
            AddHandler avout.Click, AddressOf panFirstSetParamValue_ClickEvent
            AddHandler avout.MouseMove, AddressOf panFirstSetParamValue_MouseMove


            Dim aeout As New Label3D

            With aeout
                .Name = "_panFirstSetParamUnit_" & CStr(intCount)
                panFirstSetParamUnit.SetIndex(aeout, intCount)


            End With
            'First SetParam
            fraFirstSetParamElem(intCount).Parent = fraFirstSetParam
            fraFirstSetParamElem(intCount).Top = fraFirstSetParamElem(intCount - 1).Bottom + 6
            fraFirstSetParamElem(intCount).SendToBack()

            panFirstSetParamName(intCount).Parent = fraFirstSetParamElem(intCount)
            panFirstSetParamValue(intCount).Parent = fraFirstSetParamElem(intCount)
            panFirstSetParamUnit(intCount).Parent = fraFirstSetParamElem(intCount)
            CopyProperties(panFirstSetParamName(0), panFirstSetParamName(intCount), sProperty)
            CopyProperties(panFirstSetParamValue(0), panFirstSetParamValue(intCount), sProperty)
            CopyProperties(panFirstSetParamUnit(0), panFirstSetParamUnit(intCount), sProperty)

        Next intCount
        'Second SetParam

        fraSecondSetParamElem(0).BringToFront()
        For intCount = 1 To 29

            Dim controlPanel As New Panel

            controlPanel.Parent = fraSecondSetParam
            controlPanel.Size = fraSecondSetParamElem(0).Size
            controlPanel.Left = fraSecondSetParamElem(0).Left

            With controlPanel
                .Name = "_fraSecondSetParamElem_" & CStr(intCount)
                fraSecondSetParamElem.SetIndex(controlPanel, intCount)
            End With

            Dim aout As New Label3D

            With aout
                .Name = "_panSecondSetParamName_" & CStr(intCount)
                panSecondSetParamName.SetIndex(aout, intCount)

            End With
            AddHandler aout.Click, AddressOf panSecondSetParamName_ClickEvent
            AddHandler aout.MouseMove, AddressOf panSecondSetParamName_MouseMove

            Dim avout As New Label3D

            With avout
                .Name = "_panSecondSetParamValue_" & CStr(intCount)
                panSecondSetParamValue.SetIndex(avout, intCount)


            End With
            AddHandler avout.Click, AddressOf panSecondSetParamValue_ClickEvent
            AddHandler avout.MouseMove, AddressOf panSecondSetParamValue_MouseMove

            Dim aeout As New Label3D

            With aeout
                .Name = "_panSecondSetParamUnit_" & CStr(intCount)
                panSecondSetParamUnit.SetIndex(aeout, intCount)


            End With


            'Second SetParam
            fraSecondSetParamElem(intCount).Parent = fraSecondSetParam
            fraSecondSetParamElem(intCount).Top = fraSecondSetParamElem(intCount - 1).Bottom + 6
            fraSecondSetParamElem(intCount).SendToBack()

            panSecondSetParamName(intCount).Parent = fraSecondSetParamElem(intCount)
            panSecondSetParamValue(intCount).Parent = fraSecondSetParamElem(intCount)
            panSecondSetParamUnit(intCount).Parent = fraSecondSetParamElem(intCount)


            CopyProperties(panSecondSetParamName(0), panSecondSetParamName(intCount), sProperty)
            CopyProperties(panSecondSetParamValue(0), panSecondSetParamValue(intCount), sProperty)
            CopyProperties(panSecondSetParamUnit(0), panSecondSetParamUnit(intCount), sProperty)

        Next intCount


    End Sub

    ''' <summary>
    ''' Chooses which value a parameter row shows. It calls the same dialog as
    ''' ChangeInstrumentNumber, with wGlobalReturnValue set to 0.
    ''' </summary>
    Private Sub ChangeVacantParam(ByRef wIndex As Short)
        Dim lOldShowNumber As Integer
        Dim oframPtr As frmOvChangeIndication

        ' Exits while the change dialog is already marked active, so a second dialog is not opened
        ' on top of it.
        If bOvChangeIndicationActive Then
            Exit Sub
        End If
        lOldShowNumber = lShowNumber(wIndex)

        lGlobalHandOver = lOldShowNumber
        wGlobalReturnValue = 0
        C1ToolTip.Active = False
        oframPtr = New frmOvChangeIndication

        MainModule.ShowModalWindow(oframPtr)
        RefreshOpenForms()
        C1ToolTip.Active = True
        ' Exits without redrawing when the user picks the same number again or cancels with -1.
        If (lGlobalHandOver = lOldShowNumber) Or (lGlobalHandOver = -1) Then
            Exit Sub
        End If
        tmrOverview.Enabled = False
        lShowNumber(wIndex) = lGlobalHandOver
        ' CheckVacantParam runs right after the new number is stored, before the display is
        ' rebuilt from lShowNumber.
        CheckVacantParam()

        If Kommunikation.bOnline Then
            ShowOverview()
            ' The number is known to have changed at this point, so the set is always rebuilt when
            ' online.
            MakeOverviewSet()

        Else
            ShowOverviewOffline()
        End If
        tmrOverview.Enabled = True

    End Sub

    ''' <summary>
    ''' Converts a value to a percentage of its graph range. For example, min 0, max 200 and value
    ''' 50 give 100*(50-0)/200 = 25. Slot i drives the gauge's main pointer and slot i+5 drives
    ''' "Pointer_2" on the same gauge. Slots with a number of 0 or less are skipped.
    ''' </summary>
    Private Sub PaintZeiger(ByRef i As Short)
        Dim fPercent As Double
        If sInstrument(i).lNumber > 0 Then
            fPercent = 100 * (sInstrument(i).fValue - sInstrument(i).fGraphMin) / (sInstrument(i).fGraphMax - sInstrument(i).fGraphMin)
            gaugeOverview(i).C1RadialGauge1.Value = fPercent
        End If

        If sInstrument(i + 5).lNumber > 0 Then
            fPercent = 100 * (sInstrument(i + 5).fValue - sInstrument(i + 5).fGraphMin) / (sInstrument(i + 5).fGraphMax - sInstrument(i + 5).fGraphMin)
            gaugeOverview(i).C1RadialGauge1.MorePointers("Pointer_2").Value = fPercent

        End If

    End Sub
    ''' <summary>
    ''' Builds a C1SuperTooltip HTML tooltip with a bold title, a thin rule, and then the
    ''' sLanguage(911) text. With an empty title, only that text is shown.
    ''' </summary>
    Private Sub SetToolTipTitle(ByVal oControl As System.Windows.Forms.Control, ByVal sTitle As String)

        Dim oTip As C1.Win.C1SuperTooltip.C1SuperTooltip

        Try

            oTip = C1ToolTip

            If sTitle <> "" Then

                oTip.SetToolTip(oControl, "<table><tr><td><b>" & sTitle.ToString() & "</b></td></tr></table>" _
                & "<hr noshade size=1 style='margin:1' color=darker><div style='margin:1 4'>" _
                & sLanguage(911) & "</div>")
            Else
                oTip.SetToolTip(oControl, sLanguage(911))

            End If
            ' Only the local reference is cleared. The form's C1ToolTip component stays in use.
            oTip = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
