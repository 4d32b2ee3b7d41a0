' Fills the form's captions, tooltips, grid labels, gauge captions and tab titles from the
' sLanguage text table, builds the parameter set to be read for the selected state tab, and lets
' the user edit an instrument's display range. SetLanguageText and MakeTheseusSet both walk the
' lReverse and lLoadSwitch lists of sTheseusNumber, so the grid rows that get a label match the
' parameters that join the set. MakeTheseusSet empties wTheseusSetNumber, fills it with AddToSet
' and returns what MakeSet returns. ChangeInstrumentRange talks to a modal dialog only through the
' lGlobalHandOver, fGlobalHandOver1/2 and wGlobalReturnValue globals, which are set before the
' dialog opens and read once it closes.
Imports LightningChart.Types
Imports C1.Win.C1Chart

Partial Class frmTheseus
    Inherits System.Windows.Forms.Form


    Sub SetLanguageText()
        Dim i As Short
        Dim fntStyle As FontStyle = FontStyle.Regular
        Try
            'change check
            If bTheseusFormInit Then
                ' Font resets run only while bTheseusFormInit is set; each keeps the control's
                ' current font name, takes size 10 and the default regular style.
                panGovTime(0).Font = New Font(panGovTime(0).Font.Name, 10)
                panGovTime(1).Font = New Font(panGovTime(1).Font.Name, 10)
                ' The plant count label gets size 28 and a style from GetFontStyle with only its
                ' first flag set.
                lblPlantCount.Font = New Font(lblPlantCount.Font.Name, 28, GetFontStyle(True, False, False, False))
            End If


            'Window Text
            Me.Text = sLanguage(963)

            'Start TAB-STEUERUNG

            'Lade-Steuerung

            'Start Takt
            fraTime.Text = sLanguage(1009)

            'Aktuelle Lastphase
            fraLoadPhase.Text = sLanguage(1008)



            'Spannungsanzeige (Leiter oder Netz)
            fraVoltDisplay.Text = sLanguage(1007)

            'Sternspannung
            optVoltDisplay(0).Text = sLanguage(1006)

            'Netzspannung
            optVoltDisplay(1).Text = sLanguage(1005)

            'Legende für Betriebszustand laden
            lblLegendeShare.Item(0).Text = sLanguage(1004) & ":"
            ' Legend items 1 to 3 each get a short label plus a tooltip with a separate text
            ' entry.
            lblLegendeShare.Item(1).Text = sLanguage(1017)
            sTooltip.SetToolTip(lblLegendeShare.Item(1), sLanguage(1033))

            lblLegendeShare.Item(2).Text = sLanguage(530)
            sTooltip.SetToolTip(lblLegendeShare.Item(2), sLanguage(1034))

            lblLegendeShare.Item(3).Text = sLanguage(1001)
            sTooltip.SetToolTip(lblLegendeShare.Item(3), sLanguage(1035))

            'Start Generator-Anlagenstatus
            fraGenStatus.Text = sLanguage(1000)

            'Start Anzahl der Generatoren
            fraPlantCount.Text = sLanguage(999)

            'Startphase
            fraColorCode(0).Text = sLanguage(998)

            'Abschaltphase
            fraColorCode(1).Text = sLanguage(1004)

            'Legende für Kommunikation
            lblLegendeComm(2).Text = sLanguage(997)

            'Text der Zeilenbezeichnung
            With FlxGrdState
                ' Repainting is held off while many cells change and resumes at EndUpdate; the two
                ' calls must stay paired.
                .BeginUpdate()
                ' Row 1 holds column headers for two side-by-side blocks, columns 1 to 3 on the
                ' left and 5 to 7 on the right, so each header text is written into both blocks.
                .Item(1, 1) = sLanguage(994)
                .Item(1, 5) = sLanguage(994)

                .Item(1, 2) = sLanguage(993)
                .Item(1, 6) = sLanguage(993)

                .Item(1, 3) = sLanguage(992)
                .Item(1, 7) = sLanguage(992)

                ' Column 0 labels the two row groups: toggle relays from row 2 and load switches
                ' from row 13.
                .Item(2, 0) = sLanguage(964)
                .Item(13, 0) = sLanguage(965)

                'CAN1
                fraGensShare(0).Text = sLanguage(1011)
                fraGensShare(2).Text = sLanguage(1011)

                'CAN2
                fraGensShare(1).Text = sLanguage(1012)
                fraGensShare(3).Text = sLanguage(1012)


                'Start Togglerelais
                For i = 0 To sTheseusNumber.lReverseNum - 1
                    If sTheseusNumber.lReverse(i) > 0 Then
                        ' The first nine relays fill rows 4 to 12 of column 2 and later ones wrap
                        ' to column 6 from row 4; for example i = 10 lands in row 5, column 6 with
                        ' text sLanguage(976).
                        If i < 9 Then
                            .Item(i + 4, 2) = sLanguage(966 + i)
                        Else
                            .Item(i - 9 + 4, 6) = sLanguage(966 + i)
                        End If

                    End If
                Next

                'Start Lastschalter
                For i = 0 To sTheseusNumber.lLoadSwitchNum - 1
                    If sTheseusNumber.lLoadSwitch(i) > 0 Then
                        ' Load switches 0 and 1 use rows 15 and 16 of column 2; from i = 2 on they
                        ' wrap to column 6, so i = 2 goes to row 15, column 6 with sLanguage(986).
                        If i < 2 Then
                            .Item(i + 15, 2) = sLanguage(984 + i)
                        Else
                            .Item(i - 2 + 15, 6) = sLanguage(984 + i)
                        End If

                    End If
                Next
                .EndUpdate()
                .Refresh()

            End With

            ChangeControlFontAndChildren(Me, Me.Font, fraInstrument(0).GetType, 9.0F)

            fraInstrument(4).Text = sLanguage(991)

            'CAN1
            fraInstrument(1).Text = sLanguage(1011)

            'CAN2
            fraInstrument(5).Text = sLanguage(1012)


            With fraInstrument(0)
                fraInstrument(0).Text = sLanguage(990)
                fraInstrument(3).Text = sLanguage(989)
                fraInstrument(6).Text = sLanguage(1023)
            End With


            'Start Gauges
            fraSynchronize.Text = sLanguage(988)

            ' The new caption is replaced at once by the cast; the face shape at index 1 of each
            ' gauge must be a caption, or DirectCast throws an InvalidCastException that the
            ' ApplicationException handler below does not catch.
            Dim gaugeCaption As New C1.Win.C1Gauge.C1GaugeCaption
            gaugeCaption = DirectCast(gauMains.FaceShapes.Item(1), C1.Win.C1Gauge.C1GaugeCaption)
            gaugeCaption.Text = sLanguage(962)

            gaugeCaption = DirectCast(gauGenerator.FaceShapes.Item(1), C1.Win.C1Gauge.C1GaugeCaption)
            gaugeCaption.Text = sLanguage(1022)

            'End Tab Steuerung


            'Start State Overview
            fraState.Text = sLanguage(1024)

            'Start KW Plant Count
            chkPowerInkW.Text = sLanguage(1141)


            Me.tabTheseuState.TabPages(0).Text = sLanguage(1029)
            Me.tabTheseuState.TabPages(1).Text = sLanguage(1030)
            Me.tabTheseuState.TabPages(2).Text = sLanguage(1031)
            ' With a group the tab control needs at least six pages, since page 5 is written;
            ' without it, CAN1 and CAN2 share one page and page 4 takes the text that page 5 gets
            ' otherwise.
            If bTheseusGroup Then
                Me.tabTheseuState.TabPages(3).Text = sLanguage(1032) & " CAN1"
                Me.tabTheseuState.TabPages(4).Text = sLanguage(1032) & " CAN2"
                Me.tabTheseuState.TabPages(5).Text = sLanguage(1017)

            Else
                Me.tabTheseuState.TabPages(3).Text = sLanguage(1032)
                Me.tabTheseuState.TabPages(4).Text = sLanguage(1017)
            End If

            'Start Close Button
            cmdClose.Text = sLanguage(168)


        Catch ex As ApplicationException
            ' Only ApplicationException is shown here; any other exception goes on to the caller.
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns what MakeSet returns for wTheseusSetNumber; after any exception it shows the full
    ''' text and returns False, the Boolean default.
    ''' </summary>
    Public Function MakeTheseusSet() As Boolean
        Dim i As Short
        Try
            ' The set is emptied first so it holds only the selected tab's parameters and the load
            ' phase.
            ClearSet(wTheseusSetNumber, False)

            With sTheseusNumber

                ' Tab control names must match these strings exactly; a tab with any other name
                ' falls through and gets only the load phase added below.
                Select Case tabTheseuState.SelectedTab.Name
                    Case "Synchronisation"
                        ' Fields of sTheseusNumber are indices into sParams, and the parameter
                        ' number stored there is what goes into the set.
                        AddToSet(sParams(.lMainsVoltage).lNumber, wTheseusSetNumber) 'U_Net
                        AddToSet(sParams(.lGenVoltage).lNumber, wTheseusSetNumber) 'U_Ph

                        AddToSet(sParams(.lMainsFrequency).lNumber, wTheseusSetNumber) 'f_Net
                        AddToSet(sParams(.lGeneratorFrequency).lNumber, wTheseusSetNumber) 'f_Ph

                        AddToSet(sParams(.lPhase).lNumber, wTheseusSetNumber) 'phi

                        AddToSet(sParams(.lState(3)).lNumber, wTheseusSetNumber) 'Leistungsschalter Netz
                        AddToSet(sParams(.lState(0)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen1
                        AddToSet(sParams(.lState(1)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen2
                        AddToSet(sParams(.lState(2)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen3

                    Case "Mode"
                        AddToSet(sParams(.lGenVoltage).lNumber, wTheseusSetNumber) 'U_U
                        AddToSet(sParams(.lCurrent).lNumber, wTheseusSetNumber) 'I
                        AddToSet(sParams(.lPower).lNumber, wTheseusSetNumber) 'P
                        AddToSet(sParams(.lPowerReactive).lNumber, wTheseusSetNumber) 'Q
                        AddToSet(sParams(.lCosPhi).lNumber, wTheseusSetNumber) 'cos phi

                        AddToSet(sParams(.lState(3)).lNumber, wTheseusSetNumber) 'Leistungsschalter Netz
                        AddToSet(sParams(.lState(0)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen1
                        AddToSet(sParams(.lState(1)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen2
                        AddToSet(sParams(.lState(2)).lNumber, wTheseusSetNumber) 'Leistungsschalter Gen3

                    ' Adds the same relay and load switch entries whose labels SetLanguageText
                    ' writes into the state grid.
                    Case "State_overview"
                        'Gensätze Drucktaster
                        For i = 0 To sTheseusNumber.lReverseNum - 1
                            If sTheseusNumber.lReverse(i) > 0 Then
                                AddToSet(sParams(sTheseusNumber.lReverse(i)).lNumber, wTheseusSetNumber)
                            End If
                        Next

                        'Lastschalter
                        For i = 0 To sTheseusNumber.lLoadSwitchNum - 1
                            If sTheseusNumber.lLoadSwitch(i) > 0 Then
                                AddToSet(sParams(sTheseusNumber.lLoadSwitch(i)).lNumber, wTheseusSetNumber)
                            End If
                        Next

                    Case "Communication"
                        AddToSet(sParams(.lGenStateHigh).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenStateLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lPlantCount).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenExistLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenExistHigh).lNumber, wTheseusSetNumber)
                    Case "CommunicationSet2"
                        AddToSet(sParams(.lSet2GenStateHigh).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lSet2GenStateLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lSet2PlantCount).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lSet2GenExistLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lSet2GenExistHigh).lNumber, wTheseusSetNumber)
                    Case "Load_Sharing"
                        AddToSet(sParams(.lGenStateHigh).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenStateLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenSharingHigh).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenSharingLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenExistLow).lNumber, wTheseusSetNumber)
                        AddToSet(sParams(.lGenExistHigh).lNumber, wTheseusSetNumber)

                        ' The low existence word is a bitmask with bit 0 ignored: bit i maps to
                        ' unit offset i - 1, so bits 1 to 15 cover offsets 0 to 14. For example a
                        ' value of 6 (bits 1 and 2) adds offsets 0 and 1.
                        For i = 1 To 15
                            If CLng(sParams(.lGenExistLow).fValue) And CLng(2 ^ i) Then
                                ' Active and reactive power per unit sit in consecutive parameter
                                ' numbers from the lPowerOfUnit and lReactivePowerOfUnit entries.
                                AddToSet(sParams(.lPowerOfUnit).lNumber + i - 1, wTheseusSetNumber)
                                AddToSet(sParams(.lReactivePowerOfUnit).lNumber + i - 1, wTheseusSetNumber)
                            End If
                        Next

                        ' The high word starts at bit 0 and continues at offset 15, so bit 0 gives
                        ' offset 15 and bit 15 gives offset 30. The masks come from the current
                        ' fValue, rounded by CLng.
                        For i = 0 To 15
                            If CLng(sParams(.lGenExistHigh).fValue) And CLng(2 ^ i) Then
                                AddToSet(sParams(.lPowerOfUnit).lNumber + i + 15, wTheseusSetNumber)
                                AddToSet(sParams(.lReactivePowerOfUnit).lNumber + i + 15, wTheseusSetNumber)
                            End If
                        Next

                        'Nur wenn auch eine Theseus Group vorhanden ist:
                        If bTheseusGroup Then

                            ' The second group repeats the same state, sharing and existence
                            ' entries and the same bit-to-offset mapping, using its own Set2
                            ' parameters.
                            AddToSet(sParams(.lSet2GenStateHigh).lNumber, wTheseusSetNumber)
                            AddToSet(sParams(.lSet2GenStateLow).lNumber, wTheseusSetNumber)
                            AddToSet(sParams(.lSet2GenSharingHigh).lNumber, wTheseusSetNumber)
                            AddToSet(sParams(.lSet2GenSharingLow).lNumber, wTheseusSetNumber)
                            AddToSet(sParams(.lSet2GenExistLow).lNumber, wTheseusSetNumber)
                            AddToSet(sParams(.lSet2GenExistHigh).lNumber, wTheseusSetNumber)

                            For i = 1 To 15
                                If CLng(sParams(.lSet2GenExistLow).fValue) And CLng(2 ^ i) Then
                                    AddToSet(sParams(.lSet2PowerOfUnit).lNumber + i - 1, wTheseusSetNumber)
                                    AddToSet(sParams(.lSet2ReactivePowerOfUnit).lNumber + i - 1, wTheseusSetNumber)
                                End If
                            Next

                            For i = 0 To 15
                                If CLng(sParams(.lSet2GenExistHigh).fValue) And CLng(2 ^ i) Then
                                    AddToSet(sParams(.lSet2PowerOfUnit).lNumber + i + 15, wTheseusSetNumber)
                                    AddToSet(sParams(.lSet2ReactivePowerOfUnit).lNumber + i + 15, wTheseusSetNumber)
                                End If
                            Next
                        End If

                End Select

                ' Added for every tab, including one whose name matched no case.
                AddToSet(sParams(.lLoadPhase).lNumber, wTheseusSetNumber) 'Lade-Phase

                MakeTheseusSet = MakeSet(wTheseusSetNumber)

            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function


    Sub ChangeInstrumentRange(ByRef wIndex As Short)
        Try
            ' Current parameter number and range go out through the globals; wGlobalReturnValue is
            ' set to 2 before the dialog opens, and its meaning lies with the dialog.
            lGlobalHandOver = sParams(sInstrument(wIndex).lNumber).lNumber 'Parameternummer
            fGlobalHandOver1 = sInstrument(wIndex).fValueMin
            fGlobalHandOver2 = sInstrument(wIndex).fValueMax
            wGlobalReturnValue = 2


            Dim frmOvChange As New frmOvChangeIndication        'Formular-Objekt erzeugen
            ShowModalWindow(frmOvChange)

            ' A value of -1 left in lGlobalHandOver means no new range came back, and the
            ' instrument keeps its old limits.
            If lGlobalHandOver <> -1 Then
                sInstrument(wIndex).fValueMin = fGlobalHandOver1
                sInstrument(wIndex).fValueMax = fGlobalHandOver2

                'setzen der Frequenzanzeige max. f_soll + 10%, min. f_soll -10%
                If wIndex = 6 Or wIndex = 3 Then
                    sInstrument(IIf(wIndex = 6, 3, 6)).fValueMin = fGlobalHandOver1
                    sInstrument(IIf(wIndex = 6, 3, 6)).fValueMax = fGlobalHandOver2
                End If
            End If

        Catch ex As Exception
            ' The full exception text is shown; limits already copied before the failure stay in
            ' place.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Class
