' Event handlers and setup routines for the time-graph form: load-time setup of flags, grids,
' scroll bar and help; keyboard handling; reactions to communication status changes; localized
' captions; closing confirmation; and layout sizing. Load sets bFormInit during setup and sets
' bFormIsLoaded only at the end, and Resize does nothing until then, so layout work runs only
' after a complete load. The two FlexGrids are configured once by InitFlexGrid, given captions and
' the desktop font by SetLanguageText, and given widths by SetSizeFormular, which splits the
' client width between FlxParams, FlxParams2 and Panel1. ConnectionStatusChange and FormClosing
' work with the rest of the program through shared flags such as bVersionChange, bGraphEnd and
' bCloseCanceling.
Imports HwParameters

Partial Class frmGraphT
    Inherits BasicForm
#Region "Vom Windows Form-Designer generierter Code "

    ''' <summary>
    ''' Ctrl+C starts a background copy and every other key goes to GlobalKeyHandler. The handler
    ''' then evaluates function keys and zoom keys, and finally may forward non-arrow keys to the
    ''' main form.
    ''' </summary>
    Private Sub frmGraphT_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Ctrl+C builds a CopyThread that receives this form and a new C1PrintDocument, and
            ' runs its DoTheCopy on a thread-pool task started with Task.Factory.StartNew.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.C And (eventArgs.Modifiers And System.Windows.Forms.Keys.Control) <> 0 Then
                Dim DruckThread As New CopyThread
                DruckThread.GreenRec = Me
                DruckThread.Printer = New C1.C1Preview.C1PrintDocument
                ' The wait cursor is reset as soon as StartNew returns, so it covers only the
                ' start of the task and not the copy itself. The task is stored in TaskList and is
                ' not awaited here.
                Cursor.Current = Cursors.WaitCursor
                Dim TaskCopy As Task = Task.Factory.StartNew(AddressOf DruckThread.DoTheCopy)
                TaskList.Add(TaskCopy)
                Cursor.Current = Cursors.Default
            Else
                'Globaler KeyDown Handler für alle Forms
                GlobalKeyHandler(eventArgs, Me)
            End If
            If (Not eventArgs.Modifiers) <> 0 Then
                'cnt
                Select Case eventArgs.KeyCode
                    ' Ctrl+F2 opens the editor in FlxParams column 1, and Shift+F2 opens it in
                    ' FlxParams2 column 0. Both use the row below wNewIndex, which allows for the
                    ' single fixed header row each grid has. Ctrl+Shift+F2 opens both editors.
                    Case Keys.F2
                        If (eventArgs.Modifiers And System.Windows.Forms.Keys.Control) <> 0 Then
                            FlxParams.StartEditing(wNewIndex + 1, 1)
                        End If
                        If (eventArgs.Modifiers And System.Windows.Forms.Keys.Shift) <> 0 Then
                            FlxParams2.StartEditing(wNewIndex + 1, 0)
                        End If
                        eventArgs.Handled = True
                    ' Ctrl+F3 moves focus to the time-base text box; F3 without Ctrl does nothing
                    ' in this handler.
                    Case Keys.F3
                        'cnt-Events
                        If (eventArgs.Modifiers And System.Windows.Forms.Keys.Control) <> 0 Then
                            txtTimeBase.Focus()
                        End If
                    Case Keys.F8
                        'nur shift
                    Case Keys.F9
                        ' F9 only raises bCmdClear; this handler does no clearing itself.
                        bCmdClear = True

                End Select

                ' Zoom keys act only while bPicZoomActive is set, and wAktZoomLevel stays between
                ' 0 and wMaxZoomLevel. For example, with wMaxZoomLevel 3 and the level already at
                ' 3, a plus key is ignored. On each change Zoom runs before CrosshairInit, and
                ' Escape leaves zoom through PicZoomOff.
                If bPicZoomActive Then
                    Select Case eventArgs.KeyCode
                        Case Keys.Add, Keys.Oemplus
                            If wAktZoomLevel < wMaxZoomLevel Then
                                wAktZoomLevel = wAktZoomLevel + 1
                                Zoom()
                                CrosshairInit()
                            End If
                        Case Keys.Subtract, Keys.OemMinus
                            If wAktZoomLevel > 0 Then
                                wAktZoomLevel = wAktZoomLevel - 1
                                Zoom()
                                CrosshairInit()
                            End If
                        Case Keys.Escape
                            PicZoomOff()
                    End Select
                End If
            End If

            'Pfeiltasten nicht weiterreichen
            Dim ModeKeys() As Integer = {Keys.Left, Keys.Right, Keys.Up, Keys.Down}
            ' Arrow keys stay on this form. Any other key is posted to the main form as a Windows
            ' key-down message (&H100), but only while hLockClient is nonzero. PostMessage queues
            ' the message and returns without waiting.
            If Not ModeKeys.Contains(eventArgs.KeyCode) Then
                If hLockClient <> 0 Then
                    Call PostMessage(gfrmMain.Handle.ToInt32, &H100, eventArgs.KeyCode, 0)
                End If
            End If

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown. Every method in this file uses
            ' this pattern except SetSizeFormular.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' bGrafikTActive and bFormInit are set before the Try, so they are in place even if setup
    ''' throws. bFormInit is cleared and bFormIsLoaded set only when every step succeeds, and Resize
    ''' relies on bFormIsLoaded.
    ''' </summary>
    Private Sub frmGraphT_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        bGrafikTActive = True
        bFormInit = True
        Try
            ' The global form reference is published before any of the setup routines below run.
            gfrmGraphT = Me
            Cursor.Current = Cursors.WaitCursor
            Me.Tag = eID_GRAPH_T
            bPicZoom = False
            wGraphTSetNumber = GetNewSetNumber()
            wParamTSetNumber = GetNewSetNumber()
            GraphInit()

            ' InitFlexGrid must run before SetLanguageText, which writes captions into the grid
            ' columns and then calls ResizeFlexGrid.
            InitFlexGrid()
            SetLanguageText()
            LoadIniCurveT()
            SetBackColor()
            CheckParamSets()
            ResizeMainWindow()
            ' The scroll bar starts with Maximum and Value both 1 and an offset of 0, hidden and
            ' disabled together with its picture box. ConnectionStatusChange puts it back into the
            ' same state when the system changes.
            HScrollGraph.Maximum = 1
            HScrollGraph.Value = HScrollGraph.Maximum
            fDeltaScroll = 0
            HScrollGraph.Visible = False
            HScrollGraph.Enabled = False
            picHScrollGraph.Visible = False
            CrosshairOnOff(False)
            bShowEvents = False
            InitEventsScroll(True)
            wDeltaMsTimerMax = 250
            ' The recording file name comes from the eRecT entry of the file dialog settings, and
            ' file numbering starts at 1.
            sRecFileName = sFileDlg(eFiles.eRecT).sFileName
            wRecFileNo = 1
            ' bGrafikStart is set to the opposite of bOnline just before StartStop is called.
            ' After StartStop, an online session also switches on bGraphTHighSpeed.
            If bOnline Then
                bGrafikStart = False
            Else
                bGrafikStart = True
            End If
            StartStop()
            If bOnline Then
                bGraphTHighSpeed = True
            End If
            Me.AllowDrop = True
            picScalaX.AllowDrop = True
            picScalaY.AllowDrop = True
            picGraph2.AllowDrop = True
            ' An empty ContextMenu replaces the text box's default right-click menu, so
            ' right-clicking the time base shows no menu.
            txtTimeBase.ContextMenu = New ContextMenu
            ' With the TopicId navigator, help for this form opens the topic whose ID is 18000.
            HelpProvider1.SetHelpKeyword(Me, "18000")
            HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
            Copy.Image = My.ResourcesIcons16.MainMenuIcons16.copy.ToBitmap
            SaveRec.Image = My.ResourcesIcons16.MainMenuIcons16.save.ToBitmap
            Cursor.Current = Cursors.Default
            bFormInit = False
            bFormIsLoaded = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every column in both grids is first made read-only, fixed in place, unsortable and
    ''' String-typed. The Number column then gets its own type and editability afterwards.
    ''' </summary>
    Private Sub InitFlexGrid()
        Dim FlxWidth As Integer = 0
        Try
            With FlxParams
                .BeginUpdate()

                ' FlxParams has eight columns with one fixed column, and the header is its only
                ' fixed row.
                .Cols.Count = 8
                .Cols.Fixed = 1
                .Rows.Fixed = 1
                .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                .ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
                .Cols.Item(eFlxGrid1.btnPopUpOptions).Name = "btnPopUpOptions"
                .Cols.Item(eFlxGrid1.eNumber).Name = "Number"
                .Cols.Item(eFlxGrid1.eName).Name = "Name"
                .Cols.Item(eFlxGrid1.eMin).Name = "Min"
                .Cols.Item(eFlxGrid1.eMax).Name = "Max"
                .Cols.Item(eFlxGrid1.eValue).Name = "Value"
                .Cols.Item(eFlxGrid1.eUnit).Name = "Unit"
                .Cols.Item(eFlxGrid1.eValue_Y).Name = "Value_Y"
                .Cols.Item(eFlxGrid1.btnPopUpOptions).Width = 30
                .Cols.Item(eFlxGrid1.eNumber).Width = 55
                .Cols.Item(eFlxGrid1.eName).Width = 140
                .Cols.Item(eFlxGrid1.eMin).Width = 85
                .Cols.Item(eFlxGrid1.eMax).Width = 85
                .Cols.Item(eFlxGrid1.eValue).Width = 57
                .Cols.Item(eFlxGrid1.eUnit).Width = 80
                .Cols.Item(eFlxGrid1.eValue_Y).Width = 80
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
                ' A ComboList of "..." makes the options column show an ellipsis button instead of
                ' a drop-down list.
                .Cols(eFlxGrid1.btnPopUpOptions).ComboList = "..."
                .Cols(eFlxGrid1.btnPopUpOptions).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                ' Widths are summed before Value_Y is hidden, so the size set below still includes
                ' that column. SetSizeFormular later counts only visible columns.
                For Each col As C1.Win.C1FlexGrid.Column In .Cols
                    FlxWidth += col.Width
                    With col
                        .AllowEditing = False
                        .AllowDragging = False
                        .AllowResizing = False
                    End With
                    col.AllowSorting = False
                    col.DataType = GetType(String)
                    Select Case col.Index
                        Case eFlxGrid1.eName
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                        Case eFlxGrid1.eUnit, eFlxGrid1.eValue_Y
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        Case Else
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    End Select
                Next

                .Size = New System.Drawing.Size(FlxWidth + 0, .Height)
                ' This overrides what the loop set. Number becomes UInt32, so only non-negative
                ' whole numbers fit, and it is editable only when parameters are not loaded from
                ' the database.
                .Cols(eFlxGrid1.eNumber).DataType = GetType(System.UInt32)
                If bLoadFromDB Then
                    .Cols(eFlxGrid1.eNumber).AllowEditing = False
                Else
                    .Cols(eFlxGrid1.eNumber).AllowEditing = True
                End If
                ' Value_Y starts hidden, but SetLanguageText still sets its caption.
                .Cols.Item(eFlxGrid1.eValue_Y).Visible = False
                .UseCompatibleTextRendering() = False
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                ' EndUpdate pairs with the BeginUpdate above, so the grid repaints once after all
                ' column changes.
                .EndUpdate()
                .Refresh()
            End With
            With FlxParams2
                .BeginUpdate()

                ' FlxParams2 has four columns and no fixed column, so its Number column is an
                ' ordinary data column and only the header row is fixed.
                .Cols.Count = 4
                .Cols.Fixed = 0
                .Rows.Fixed = 1
                .ScrollBars = System.Windows.Forms.ScrollBars.Vertical
                .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                .ShowButtons = CType(1, C1.Win.C1FlexGrid.ShowButtonsEnum)
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
                .Cols.Item(eFlxGridKK.eNumber).Name = "Number"
                .Cols.Item(eFlxGridKK.eName).Name = "Name"
                .Cols.Item(eFlxGridKK.eValue).Name = "Value"
                .Cols.Item(eFlxGridKK.eUnit).Name = "Unit"

                .Cols.Item(eFlxGridKK.eNumber).Width = 50
                .Cols.Item(eFlxGridKK.eName).Width = 140
                .Cols.Item(eFlxGridKK.eValue).Width = 80
                .Cols.Item(eFlxGridKK.eUnit).Width = 80

                ' FlxWidth is reset before reuse. With the widths set above, the four columns add
                ' up to 50 + 140 + 80 + 80 = 350.
                FlxWidth = 0
                For Each col As C1.Win.C1FlexGrid.Column In .Cols
                    FlxWidth += col.Width
                    With col
                        .AllowEditing = False
                        .AllowDragging = False
                        .AllowResizing = False
                    End With
                    col.AllowSorting = False
                    col.DataType = GetType(String)
                    Select Case col.Index
                        Case eFlxGridKK.eName
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                        Case eFlxGridKK.eUnit
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        Case Else
                            col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    End Select
                Next
                .Size = New System.Drawing.Size(FlxWidth + 0, .Height)
                ' This is the same Number override as in FlxParams: UInt32, and editable only when
                ' not loading from the database.
                .Cols(eFlxGridKK.eNumber).DataType = GetType(System.UInt32)
                If bLoadFromDB Then
                    .Cols(eFlxGridKK.eNumber).AllowEditing = False
                Else
                    .Cols(eFlxGridKK.eNumber).AllowEditing = True
                End If
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .UseCompatibleTextRendering() = False
                .EndUpdate()
                .Refresh()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' In bootloader mode a version change closes the form. When the system name has changed and no
    ''' recorder data is shown, the drawing state is reset and the parameters are switched to the
    ''' new system. Both version-change cases end with CheckParamSets (skipped while recorder data
    ''' is shown) and then MainLoop.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Try
            Select Case eStatus
                Case eCommStatus.eVersionChange
                    ' bVersionChange is cleared here and set again only when the parameters were
                    ' switched below. A later eVersionChangeParamsLoaded therefore repeats the
                    ' refresh only in that case.
                    bVersionChange = False
                    If sProperties.bBootloader Then
                        Me.Close()
                        Exit Sub
                    End If
                    If sMySystemName <> sProperties.sSystemName And Not bRecorderDataShow Then
                        ' The picture is cleared and the grid, X positions and save position are
                        ' reset, with bGraphInit and bValueInit raised, before PaintGrid draws the
                        ' empty grid.
                        picGraph2.Graphics.Clear(picGraph2.BackColor)
                        wGridX = 0
                        fGridYPos = 0
                        fXNew = 0
                        fXOld = 0
                        bGraphInit = True
                        bValueInit = True
                        lAktSavePos = -1
                        fSaveTime = 0
                        HScrollGraph.Enabled = False
                        HScrollGraph.Visible = False
                        picHScrollGraph.Visible = False
                        HScrollGraph.Maximum = 1
                        HScrollGraph.Value = HScrollGraph.Maximum
                        fDeltaScroll = 0
                        bShowEvents = False
                        PaintGrid()
                        ' SaveIniParams runs while sMySystemName still holds the previous system
                        ' name. Only afterwards is the name updated and the new system's
                        ' parameters loaded, from the database or the ini file depending on
                        ' bLoadFromDB.
                        SaveIniParams()
                        sMySystemName = sProperties.sSystemName
                        If bLoadFromDB Then
                            LoadIniParamsFromDB()
                        Else
                            LoadIniParams()
                        End If
                        ' Starting recording or the graph together with communication is switched
                        ' off after a system change.
                        bStartRecWithComm = False
                        bStartGraphWithComm = False
                        bVersionChange = True
                        InitEventsScroll(True)
                    End If
                    If Not bRecorderDataShow Then CheckParamSets()
                    bSetInit = False
                    ' bFormResize is raised, as the Resize handler does, before MainLoop runs.
                    bFormResize = True

                    MainLoop()
                Case eCommStatus.eVersionChangeParamsLoaded
                    If bVersionChange Then
                        bVersionChange = False
                        If Not bRecorderDataShow Then CheckParamSets()
                        bSetInit = False
                        bFormResize = True
                        MainLoop()
                    End If
                ' Online/offline changes and parameter changes run MainLoop and repaint the form.
                ' When recorder data is shown and bGraphParamInit is False, CheckAllRows is also
                ' called.
                Case eCommStatus.eChangeToOnline, eCommStatus.eChangeToOffline, eCommStatus.eParamsChanged
                    MainLoop()
                    Refresh()
                    If bRecorderDataShow And Not bGraphParamInit Then
                        CheckAllRows()
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' bFontChange compares the form font size before and after SetFormFont; for example, 8.25
    ''' before and 9 after gives True. bSizerChange is always cleared.
    ''' </summary>
    Public Sub SetLanguageText()
        Dim FontStyle As System.Drawing.FontStyle = FontStyle.Regular
        Try
            Dim fCurFontSize As Single = Me.Font.Size
            Dim fNewFontSize As Single
            SetFormFont(Me, "")
            fNewFontSize = Me.Font.Size
            bSizerChange = False
            If fNewFontSize <> fCurFontSize Then
                bFontChange = True
            Else
                bFontChange = False
            End If

            SetCaption()
            ' Button captions follow the state of bGrafikStart, bRecorderOn and hLockClient at the
            ' moment of this call, so they have to be refreshed when that state changes.
            If Not bGrafikStart Then
                cmdStart.Text = sLanguage(13) 'GraphStart
            Else
                cmdStart.Text = sLanguage(14) 'GraphStopp
            End If
            With FlxParams
                .BeginUpdate()
                ' Both grids get a new font built from sDesktopFont, in points and with its
                ' character set, rather than the form font applied above.
                FontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                .Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, FontStyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)

                .Cols.Item(eFlxGrid1.eNumber).Caption = sLanguage(548) ' "Nummer"
                .Cols.Item(eFlxGrid1.eName).Caption = sLanguage(549) ' "Name"
                .Cols.Item(eFlxGrid1.eMin).Caption = sLanguage(366) ' "Minimum"
                ' The eMax column caption depends on bMinOffsetOrMinMax, so the same column is
                ' labelled for either meaning.
                If bMinOffsetOrMinMax Then
                    .Cols.Item(eFlxGrid1.eMax).Caption = sLanguage(310) ' "Offset"
                Else
                    .Cols.Item(eFlxGrid1.eMax).Caption = sLanguage(367) ' "Maximum"
                End If
                .Cols.Item(eFlxGrid1.eValue).Caption = sLanguage(550) ' "Wert"
                .Cols.Item(eFlxGrid1.eUnit).Caption = sLanguage(551) ' "Einheit"

                .Cols.Item(eFlxGrid1.eValue_Y).Caption = sLanguage(651) 'Y-Wert
                .EndUpdate()
            End With
            With FlxParams2
                .BeginUpdate()
                FontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                .Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, FontStyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)

                .Cols.Item(eFlxGridKK.eNumber).Caption = sLanguage(548) ' "Nummer"
                .Cols.Item(eFlxGridKK.eName).Caption = sLanguage(549) ' "Name"

                .Cols.Item(eFlxGridKK.eValue).Caption = sLanguage(550) ' "Wert"
                .Cols.Item(eFlxGridKK.eUnit).Caption = sLanguage(551) ' "Einheit"

                .EndUpdate()
            End With
            ' ResizeFlexGrid runs only after the new fonts and captions are in place.
            ResizeFlexGrid()
            cmdClear.Text = sLanguage(167) 'Löschen
            If bRecorderOn Then
                cmdRecorder.Text = sLanguage(10) '"Rec-Stopp"
            Else
                cmdRecorder.Text = sLanguage(11) ' "Rec-Start"
            End If
            cmdOptions.Text = sLanguage(228) ' "Optionen"
            cmdPrint.Text = sLanguage(157) ' "Drucken"
            cmdClose.Text = sLanguage(168) ' "Schließen"
            cmdTrigger.Text = sLanguage(444) 'Trigger
            lblScan.Text = sLanguage(169) ' "Scan"
            lblTimeBase.Text = sLanguage(170) ' "Zeitbasis"
            lblEvents.Text = sLanguage(1709) 'Ereignisse

            mnuAutoScal.Text = sLanguage(1177)    ' "Automatische Skalierung"
            MnuCurveBlank.Text = sLanguage(1178)   ' "Kurvendarstellung löschen"
            MnuShowAll.Text = sLanguage(1287)     ' "Alle einblenden"
            mnuCurveHighLight.Text = sLanguage(1862)  ' "Kurvendarstellung hervorheben"
            MnuCurveColor.Text = sLanguage(1284)  ' "Kurvenfarben"
            mnuHideAll.Text = sLanguage(1488)     ' "Alle ausblenden"
            MenuItemCopy.Text = sLanguage(860)
            MenuItemPaste.Text = sLanguage(858)
            MenuItemDel.Text = sLanguage(847)
            MenuItemSelectAll.Text = sLanguage(861)
            Copy.Text = sLanguage(1324) 'Kopieren
            SaveRec.Text = sLanguage(1808) 'Rec speichern
            EndLine.Text = sLanguage(2000) 'Endlinie
            If hLockClient = 0 Then
                cmdLock.Text = sLanguage(1521) 'RS485 freigeben
            Else
                cmdLock.Text = sLanguage(1520) 'RS485 blockiert
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The user is asked at most twice: once when ForceWindowClose is set and once while the
    ''' recorder runs. A No answer to either question cancels the close.
    ''' </summary>
    Private Sub frmGraphT_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If ForceWindowClose Then
                ' Exit Sub still runs the Finally block, so bCloseCanceling is also True after
                ' this cancel.
                If NORROLIXMsgBox(Replace(sLanguage(1571), "xxx", sLanguage(166)), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, sLanguage(166), -1) = vbNo Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
            ' While recording, a No answer cancels the close and keeps bGraphEnd False and
            ' bGrafikTActive True. bGraphEnd is set True here only when the recorder is off.
            If bRecorderOn Then
                If NORROLIXMsgBox(sLanguage(1096), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, sLanguage(166), -1) = vbNo Then
                    eventArgs.Cancel = True
                    bGraphEnd = False
                    bGrafikTActive = True
                End If
            Else
                bGraphEnd = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' bCloseCanceling mirrors the final Cancel value on every path, including the error
            ' path.
            bCloseCanceling = eventArgs.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Resizes are ignored until Load has finished, so the layout code never runs on a partly
    ''' initialized form.
    ''' </summary>
    Private Sub frmGraphT_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
            If bFormIsLoaded Then
                bFormResize = True
                ResizeMainWindow()
                ' bSizerChange is cleared after each layout pass, as SetLanguageText also does.
                bSizerChange = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Computes X positions of the vertical grid lines from the time base and Y positions of the
    ''' fixed horizontal lines, both scaled to the graph size.
    ''' </summary>
    Public Sub GetGrid()
        Try
            'Zeitbasis
            fGridDelta = GetGridDelta(0, wTimeBase, 15)
            wGridXAnz = -1
            Dim fGridLine As Double
            ' wGridXAnz starts at -1, so the first line lands in fGridX(0). The line at wTimeBase
            ' itself is skipped because it is the right edge. Example: fGridDelta 2 and wTimeBase
            ' 10 give fGridLine 2, 4, 6, 8, so wGridXAnz ends at 3 and fGridX(0) = 2 * fGraphXmax / 10.
            For fGridLine = fGridDelta To wTimeBase Step fGridDelta
                If fGridLine <> wTimeBase Then
                    wGridXAnz = wGridXAnz + 1
                    fGridX(wGridXAnz) = (fGridLine * fGraphXmax) / wTimeBase
                End If
            Next fGridLine
            ' The nine Y lines split fGraphYmax into ten equal parts and leave out both edges;
            ' with fGraphYmax 200 they are 20, 40, … 180.
            For fGridLine = 0 To 8
                'Gleiche Gitterabstände
                fGridY(fGridLine) = ((fGridLine + 1) * fGraphYmax) / 10
            Next fGridLine
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' FlxParams gets exactly its visible columns, plus a vertical scroll bar width when one is
    ''' shown. FlxParams2 is sized the same way but capped so Panel1 keeps its minimum width, and
    ''' Panel1 takes the rest of the client width.
    ''' </summary>
    Public Sub SetSizeFormular()
        Dim iWith As Integer = 0
        For Each objColumn As C1.Win.C1FlexGrid.Column In FlxParams.Cols
            If objColumn.Visible Then iWith += objColumn.Width
        Next
        If FlxParams.ScrollBarsVisible = ScrollBars.Vertical Then iWith += SystemInformation.VerticalScrollBarWidth
        FlxParams.Width = iWith
        iWith = 0
        For Each objColumn As C1.Win.C1FlexGrid.Column In FlxParams2.Cols
            If objColumn.Visible Then iWith += objColumn.Width
        Next
        If FlxParams2.ScrollBarsVisible = ScrollBars.Vertical Then iWith += SystemInformation.VerticalScrollBarWidth
        ' This is the cap for FlxParams2. Example: client width 1200, FlxParams 549 and Panel1
        ' minimum 400 give a cap of 251, so a natural width of 350 is cut to 251.
        If iWith > Me.ClientSize.Width - FlxParams.Width - Panel1.MinimumSize.Width Then
            FlxParams2.Width = Me.ClientSize.Width - FlxParams.Width - Panel1.MinimumSize.Width
        Else
            FlxParams2.Width = iWith
        End If
        ' Panel1 gets whatever width is left. In the example above that is 1200 - 549 - 251 = 400,
        ' exactly its minimum.
        Panel1.Width = Me.ClientSize.Width - FlxParams.Width - FlxParams2.Width
    End Sub
#End Region
End Class
