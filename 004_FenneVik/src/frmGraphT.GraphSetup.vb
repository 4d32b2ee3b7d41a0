' Sets up and controls the time graph form: it applies a dark or bright colour scheme, runs the
' options window and applies what it returns, loads curve settings from an ini file, builds the
' two transfer sets, repaints graph and grid, and starts or stops the recorder. The methods share
' state through module-level flags and arrays such as sGraph, sGraphNo, wMaxGraph and the OLE
' colour values. GraphOptions fills vGlobalHandOver before the options window opens and compares
' it afterwards, and each changed entry triggers its own rebuild: grid rows, column caption,
' recorder reload, colour scheme and repaint. SetBackColor must run before repainting, because
' PaintGrid and the other drawing code read the colour values it stores.
Imports HwParameters
Imports System.IO
Imports C1.Win.C1FlexGrid
Partial Friend Class frmGraphT
	Inherits HwParameters.BasicForm
	
	
	''' <summary>
	''' Each branch sets the same panels, grids and labels to one scheme chosen by bDarkBackground.
	''' It also stores lGraphBackColor, lCursorColor, lEndLineColor, lGridColor and lTextColor as
	''' OLE integers for later drawing, which is why GraphOptions calls it before PicGraphPaint.
	''' </summary>
	Private Sub SetBackColor()
		Try
			' Redraw of the form is suspended so the many colour changes appear together; the call
			' with 0 at the end releases it.
			LockWindowUpdate(Me.Handle.ToInt32)
			If bDarkBackground Then
				Me.BackColor = ColorFromOle(8421504)
				picButtons.BackColor = ColorFromOle(8421504)
				picGraph2.BackColor = kDarkGraphBackColor
				picZoom.BackColor = kDarkGraphBackColor
				
				FlxParams.Styles.Editor.BackColor = Color.White
				FlxParams2.Styles.Editor.BackColor = Color.White
				
				' The focused cell takes the highlight colour, so it looks the same as selected
				' cells in both schemes.
				FlxParams.Styles.Focus.BackColor = FlxParams.Styles.Highlight.BackColor
				FlxParams2.Styles.Focus.BackColor = FlxParams2.Styles.Highlight.BackColor
				
				FlxParams2.Styles.Fixed.BackColor = SystemColors.Window
				
				FlxParams.BackColor = ColorFromOle(8421504)
				FlxParams.Styles.Normal.Border.Color = Color.DarkGray
				FlxParams.Styles.Fixed.Border.Color = Color.DarkGray
				FlxParams2.BackColor = ColorFromOle(8421504)
				FlxParams2.Styles.Normal.Border.Color = Color.DarkGray
				FlxParams2.Styles.Fixed.Border.Color = Color.DarkGray
				
				picScalaX.BackColor = ColorFromOle(8421504)
				picScalaY.BackColor = ColorFromOle(8421504)
				picHScrollGraph.BackColor = ColorFromOle(8421504)
				fraGraph.BackColor = ColorFromOle(8421504)
				lblScan.BackColor = ColorFromOle(8421504)
				lblAktTime.BackColor = ColorFromOle(8421504)
				lblAktRealTime.BackColor = ColorFromOle(8421504)
				lblTimeBase.BackColor = ColorFromOle(8421504)
				lblScanRate.BackColor = ColorFromOle(8421504)
				txtTimeBase.BackColor = ColorFromOle(8421504)
				' Drawing colours are kept as OLE integers, so the Color constants are converted
				' with ToOle to match the integer literals used for the other values.
				lGraphBackColor = ColorTranslator.ToOle(kDarkGraphBackColor)
				lCursorColor = ColorTranslator.ToOle(kDarkCursorColor)
				lEndLineColor = kDarkEndLineColor
				lGridColor = 8421504
                lTextColor = 8421504
                Panel1.BackColor = ColorFromOle(8421504)
                SplitContainer1.BackColor = kBrightGraphBackColor
                SplitContainer1.Panel1.BackColor = ColorFromOle(8421504)
                SplitContainer1.Panel2.BackColor = ColorFromOle(8421504)
            Else
                Me.BackColor = kBrightFormBackColor
                picGraph2.BackColor = kBrightGraphBackColor
                picZoom.BackColor = kBrightGraphBackColor
                picButtons.BackColor = kBrightFormBackColor
                FlxParams.Styles.Editor.BackColor = Color.White
                FlxParams2.Styles.Editor.BackColor = Color.White
                FlxParams.Styles.Focus.BackColor = FlxParams.Styles.Highlight.BackColor
                FlxParams2.Styles.Focus.BackColor = FlxParams2.Styles.Highlight.BackColor
                FlxParams2.Styles.Fixed.BackColor = SystemColors.Window
                FlxParams.BackColor = kBrightFormBackColor
                FlxParams2.BackColor = FlxParams.BackColor
                FlxParams.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams.Styles.Fixed.Border.Color = Color.DarkGray
                ' Only the bright scheme sets the fixed cells of both grids to white; the dark
                ' scheme leaves the fixed back colour of FlxParams as it was.
                FlxParams.Styles.Fixed.BackColor = Color.White
                FlxParams2.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams2.Styles.Fixed.Border.Color = Color.DarkGray
                FlxParams2.Styles.Fixed.BackColor = Color.White
                
                picScalaX.BackColor = kBrightFormBackColor
                picScalaY.BackColor = kBrightFormBackColor
                picHScrollGraph.BackColor = kBrightFormBackColor
                fraGraph.BackColor = kBrightFormBackColor
                lblScan.BackColor = kBrightFormBackColor
                lblAktTime.BackColor = kBrightFormBackColor
				lblAktRealTime.BackColor = kBrightFormBackColor
				lblTimeBase.BackColor = kBrightFormBackColor
				lblScanRate.BackColor = kBrightFormBackColor
				txtTimeBase.BackColor = kBrightFormBackColor
				lGraphBackColor = ColorTranslator.ToOle(kBrightGraphBackColor)
				lCursorColor = 8421504
                lEndLineColor = 8421504
                lGridColor = 8421504
                ' In the bright scheme the text colour value equals the form back colour.
                lTextColor = ColorTranslator.ToOle(kBrightFormBackColor)
                Panel1.BackColor = SystemColors.Control
                SplitContainer1.BackColor = ColorFromOle(8421504)
                SplitContainer1.Panel1.BackColor = SystemColors.Control
                SplitContainer1.Panel2.BackColor = SystemColors.Control
            End If
			LockWindowUpdate(0)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the options window and then applies each changed setting in a fixed order: curve
	''' count, min/offset mode, save-point limit, recorder reload, display scheme, cursor colour and
	''' layout, row colours, then animation.
	''' </summary>
	Sub GraphOptions()
		Dim i As Short
		Dim iMaxBufferSize As Integer
		Dim bLoadRecorderData As Boolean
		Dim lMaxSavePoints As Integer
		Dim lGraphColLine As Integer
		Dim lGraphColPrintLine As Integer
        Dim bDisplayChanged As Boolean = False
        Dim bChanged As Boolean = False

        Try
            ' The old save-point limit is kept so that a change made in the window can be detected
            ' afterwards.
            lMaxSavePoints = sGraphOptionsT.lMaxSavePoints
            ' All 20 curve colours are copied into working arrays. Afterwards display colours are
            ' written back only for the first wMaxGraph curves and only when the display changed,
            ' while print colours are written back for all 20.
            For i = 0 To 19
                lCurveColor(i) = sGraph(i).lColor
                lCurvePrintColor(i) = sGraph(i).lPrintColor
            Next i
            ' Hand-over slots: 0 min/offset mode, 1 dark background, 2 curve count, 3 zero, 4
            ' real-time factor, 6 reload request, 7 previous drag-drop state. Slot 5 is not set
            ' here, and it starts the animation only if it is non-zero after the window closes.
            ReDim vGlobalHandOver(7)
            vGlobalHandOver(0) = bMinOffsetOrMinMax
            vGlobalHandOver(1) = bDarkBackground
            vGlobalHandOver(2) = wMaxGraph
            vGlobalHandOver(3) = 0
            vGlobalHandOver(4) = fRealTimeFactor
            vGlobalHandOver(6) = False
            vGlobalHandOver(7) = bRecDragDrop
            ' The drag-drop state is cleared here; its old value travels to the window in slot 7.
            bRecDragDrop = False
            ' Value 4 is the baseline; a value of 1 after the window closes marks a display
            ' change.
            wGlobalHandOver = 4

            ' The window is created and shown only when no instance exists, and the reference is
            ' cleared afterwards so the next call builds a fresh one. A NullReferenceException
            ' while showing it is ignored without a message.
            If IsNothing(gfrmGraphOptions) Then
                ' When loading from the database, the window receives the form's Traceparams.
                If bLoadFromDB Then
                    gfrmGraphOptions = New frmGraphOptions(Me.Traceparams)
                Else
                    gfrmGraphOptions = New frmGraphOptions()
                End If
                Try
                    ShowModalWindow(gfrmGraphOptions)
                Catch exNull As System.NullReferenceException
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try

                gfrmGraphOptions = Nothing
            End If

            sRecFileName = sFileDlg(3).sFileName

            wRecFileNo = 1
            bLoadRecorderData = False
            PicZoomOff()

            ' A changed curve count resizes both grids to count plus one rows, because row 0 is
            ' the header row. For example, going from 8 to 12 curves gives 13 rows. Growing also
            ' reloads recorder data, or checks parameter sets when no recorder data is shown;
            ' shrinking only resizes.
            If vGlobalHandOver(2) <> wMaxGraph Then
                bChanged = True
                bSetInit = False
                If wMaxGraph < vGlobalHandOver(2) Then
                    wMaxGraph = CShort(vGlobalHandOver(2))
                    FlxParams.Rows.Count = wMaxGraph + 1
                    FlxParams2.Rows.Count = FlxParams.Rows.Count
                    If bRecorderDataShow Then
                        bLoadRecorderData = True
                    Else
                        CheckParamSets()
                    End If
                Else
                    wMaxGraph = CShort(vGlobalHandOver(2))
                    FlxParams.Rows.Count = wMaxGraph + 1
                    FlxParams2.Rows.Count = FlxParams.Rows.Count
                End If
            End If
            ' A change of the min/offset mode swaps the caption of column 4 inside
            ' BeginUpdate/EndUpdate so the grid redraws once.
            If vGlobalHandOver(0) <> bMinOffsetOrMinMax Then
                bMinOffsetOrMinMax = CBool(vGlobalHandOver(0))
                With FlxParams
                    .BeginUpdate()
                    If bMinOffsetOrMinMax Then
                        .Cols.Item(4).Caption = sLanguage(310)
                    Else
                        .Cols.Item(4).Caption = sLanguage(367)
                    End If
                    .EndUpdate()
                End With
                If Not bRecorderDataShow Then
                    CheckParamSets()
                End If
            End If
            ' A new save-point limit reloads recorder data only when recorder data is shown and
            ' the file exists and is not a .recdb file. The current save position is clamped, so a
            ' limit lowered to 5000 while lAktSavePos is 7000 sets it to 5000.
            If sGraphOptionsT.lMaxSavePoints <> lMaxSavePoints Then
                If bRecorderDataShow And InStr(sFileDlg(3).sPath & sFileDlg(3).sFileName, ".recdb") = 0 And _
                    File.Exists(sFileDlg(3).sPath & sFileDlg(3).sFileName) Then
                    bLoadRecorderData = True
                End If
                bSavePosOverflow = False
                If lAktSavePos > sGraphOptionsT.lMaxSavePoints Then
                    lAktSavePos = sGraphOptionsT.lMaxSavePoints
                End If
            End If
            ' This must be read before the next block resets wGlobalHandOver to 4, otherwise the
            ' display change would be lost.
            bDisplayChanged = (wGlobalHandOver = 1)
            If vGlobalHandOver(6) = True Or bLoadRecorderData Then
                Cursor.Current = Cursors.WaitCursor
                wGlobalHandOver = 4
                ShowWaitingWindow(eWaitingRoutine.eLoadRecorderData, sLanguage(529), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
                Cursor.Current = Cursors.Default
            End If
            ' A display change applies the new scheme, writes the edited curve colours back and
            ' repaints.
            If bDisplayChanged Then
                bChanged = True
                bDarkBackground = CBool(vGlobalHandOver(1))
                SetBackColor()


                For i = 0 To wMaxGraph - 1
                    sGraph(i).lColor = lCurveColor(i)
                Next i
                PicGraphPaint()
            End If
            If bChanged Then
                ' The cursor colour is taken from slot 1 directly, giving the same value
                ' SetBackColor chooses for that scheme.
                lCursorColor = CInt(IIf(CBool(vGlobalHandOver(1)), ColorTranslator.ToOle(kDarkCursorColor), 8421504))
                ResizeMainWindow()
            End If

            'Kurvenfarben
            Dim cs As CellStyle
            ' One named style "new" plus the curve index is created once per curve and reused on
            ' later calls. Its fore colour follows the curve colour, and it goes on row i + 1
            ' because row 0 is fixed.
            For i = 0 To wMaxGraph - 1
                If FlxParams.Styles.Item("new" & i.ToString) Is Nothing Then
                    FlxParams.Styles.Add("new" & i.ToString)
                End If

                cs = FlxParams.Styles.Item("new" & i.ToString)
                cs.ForeColor = ColorFromOle(sGraph(i).lColor)
                FlxParams.Rows(i + 1).Style = cs
            Next i
            For i = 0 To 19
                sGraph(i).lPrintColor = lCurvePrintColor(i)
            Next i
            ' A non-zero slot 5 applies the real-time factor from slot 4 and starts the recorder
            ' animation.
            If Val(vGlobalHandOver(5)) <> 0 Then
                fRealTimeFactor = vGlobalHandOver(4)
                LoadRecorderDataAnimation()
            End If
            bCmdOptions = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads sections Curve0 to Curve19 and section ShowParams from the ini file named by
    ''' sFileDlg(5), with "0" as the default for every key. When online it only sets the flags for a
    ''' later rebuild; offline it checks the parameter sets at once.
    ''' </summary>
    Sub LoadCurveParams()
		Dim i As Short
		Dim sSection As String = ""
        Dim sComputer As String = ""
        Dim sKey As String = ""
        Dim sDefault As String = ""
        Dim strGraphFile As String = ""

        Try
            strGraphFile = sFileDlg(5).sPath & sFileDlg(5).sFileName
            For i = 0 To 19
                sSection = "Curve" & Trim(CStr(i))
                With sGraph(i)
                    sKey = "Number" : sDefault = "0"
                    .lNumber = CInt(GetIniValueFile(sSection, sKey, sDefault, strGraphFile))
                    sKey = "GraphMin" : sDefault = "0"
                    .fGraphMin = GetIniValueFile(sSection, sKey, sDefault, strGraphFile)
                    sKey = "GraphMax" : sDefault = "0"
                    .fGraphMax = GetIniValueFile(sSection, sKey, sDefault, strGraphFile)
                    sKey = "AutoScale" : sDefault = "0"
                    .bAutoScale = CBool(GetIniValueFile(sSection, sKey, sDefault, strGraphFile))
                    sKey = "CurveBlank" : sDefault = "0"
                    .bCurveBlank = CBool(GetIniValueFile(sSection, sKey, sDefault, strGraphFile))
                    sKey = "Highlight" : sDefault = "0"
                    .bCurveHighLight = CBool(GetIniValueFile(sSection, sKey, sDefault, strGraphFile))
                End With
            Next i
            For i = 0 To 19
                sSection = "ShowParams"
                ' Keys are Number0 to Number19, one for each entry of sGraphNo.
                sKey = "Number" & Trim(CStr(i)) : sDefault = "0"
                sGraphNo(i).lNumber = CInt(GetIniValueFile(sSection, sKey, sDefault, strGraphFile))
            Next i
            If bOnline Then
                bSetInit = False
                bCmdClear = True
            Else
                CheckParamSets()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub
	
	''' <summary>
	''' Rebuilds the graph set from scratch: the fixed number 3870 always goes in first, then every
	''' non-zero curve number among the first wMaxGraph curves. The result comes from MakeSet, and
	''' it stays False if an exception is caught.
	''' </summary>
	Function MakeGraphSet() As Boolean
        Dim i As Short
        Try

            ClearSet(wGraphTSetNumber, False)
            AddToSet(3870, wGraphTSetNumber)
            For i = 0 To wMaxGraph - 1
                If sGraph(i).lNumber <> 0 Then
                    AddToSet(sGraph(i).lNumber, wGraphTSetNumber)
                End If
            Next i

            MakeGraphSet = MakeSet(wGraphTSetNumber)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
	
	''' <summary>
	''' Builds the parameter set from the non-zero sGraphNo entries of the first wMaxGraph curves. A
	''' set of length 0 counts as success without calling MakeSet. A failed MakeSet blanks column 2
	''' of FlxParams2 for each curve row, and bSet2Started records whether the set is running.
	''' </summary>
	Function MakeParamSet() As Boolean
        Dim i As Short
        Try


            ClearSet(wParamTSetNumber, False)
            For i = 0 To wMaxGraph - 1
                If sGraphNo(i).lNumber <> 0 Then
                    AddToSet(sGraphNo(i).lNumber, wParamTSetNumber)
                End If
            Next i

            If sSet(wParamTSetNumber).wSetLength <> 0 Then
                MakeParamSet = MakeSet(wParamTSetNumber)
                If MakeParamSet Then
                    bSet2Started = True
                Else
                    For i = 0 To wMaxGraph - 1
                        FlxParams2.Item(i + 1, 2) = ""
                    Next i
                    bSet2Started = False
                End If
            Else
                MakeParamSet = True
                bSet2Started = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
	
	''' <summary>
	''' Draws a dotted grid of 1-pixel ellipses spaced 3 pixels apart in lGridColor: wGridXAnz + 1
	''' vertical lines at fGridX and 9 horizontal lines at fGridY(0) to fGridY(8). The picture box
	''' is invalidated even when the grid is off.
	''' </summary>
	Private Sub PaintGrid()
        Dim i As Short
        Dim j As Short
        Dim dblMerk As Double
        Dim p As Pen
        Try
            If bGrid Then
                p = New Pen(ColorFromOle(lGridColor), 1)
                For i = 0 To wGridXAnz
                    dblMerk = fGridX(i)
                    ' A graph height of 300 gives dots at 0, 3, through 300, which is 101 dots per
                    ' vertical line.
                    For j = 0 To fGraphYmax Step 3
                        picGraph2.Graphics.DrawEllipse(p, CSng(dblMerk), j, 1, 1)
                    Next j
                Next i
                For i = 0 To 8
                    dblMerk = fGridY(i)
                    For j = 0 To fGraphXmax Step 3
                        picGraph2.Graphics.DrawEllipse(p, j, CSng(dblMerk), 1, 1)
                    Next j
                Next i
                p.Dispose()
            End If
            picGraph2.Invalidate()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub
	

	
	''' <summary>
	''' Unless painting is already marked active, this repaints the saved graphics. While the graph
	''' is running it first resets the X of the current save position, taking that X off fSaveTime
	''' on overflow.
	''' </summary>
	Sub PicGraphPaint()
        Dim i As Short
        Try


            If bPicPaint = False Then
                If bGrafikStart Then
                    If lAktSavePos <> -1 Then
                        If bSavePosOv Then
                            fSaveTime = fSaveTime - sSavePos(lAktSavePos).X
                        End If
                        sSavePos(lAktSavePos).X = 0
                    End If
                    ' The paint time is fXNew * fTPix / 1000, and the offset rounds it down to a
                    ' multiple of wTimeBase. For example, fXNew 500 and fTPix 20 give 10, and with
                    ' wTimeBase 4 the offset is 8.
                    fPaintPosTime = fXNew * fTPix / 1000
                    fPaintTimeOffset = Int(fPaintPosTime / wTimeBase) * wTimeBase
                End If
                PaintSavedGrafik()

                picGraph2.Refresh()

            End If

            picScalaY.Refresh()

            ' While running, and with fXOld inside the drawing width, the old X is moved on by 2
            ' and the init flags are set so the next drawing step starts fresh.
            If bGrafikStart And fXOld <> 0 And fXOld < fGraphXmax - 1 Then
                fXOld = fXOld + 2
                bGraphInit = True
                bValueInit = True
            End If

            bPicGraphPaint = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	''' <summary>
	''' Acts only while zoom is on: it hides the zoom picture, resets both zoom levels and the
	''' crosshair, repaints the full graph and sets the init flags. GraphOptions calls it before
	''' applying new settings.
	''' </summary>
	Sub PicZoomOff()
        Try


            If bPicZoom Then
                picZoom.Visible = False
                bPicZoom = False
                bPicZoomActive = False
                bZoomMouseMoveInit = False
                wAktZoomLevel = 0
                wMaxZoomLevel = 0
                CrosshairInit()
                PicGraphPaint()
                bGraphInit = True
                bValueInit = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	''' <summary>
	''' Shutdown order: clear both sets when online, stop the recorder, save curve settings unless
	''' they came from the database, clear the activity flags, then close the animation file if an
	''' animation was running.
	''' </summary>
	Sub GraphEnd()
        Try
            If bOnline Then
                ClearSet(wGraphTSetNumber, True)
                ClearSet(wParamTSetNumber, True)
            End If
            If bRecorderOn Then
                RecorderStop()
            End If
            If bLoadFromDB = False Then
                SaveIniCurveT()
            End If
            bGraphTHighSpeed = False
            bGrafikTActive = False
            bEcuTestRecordGraphT = False
            If bRecorderAnimation Then
                bRecorderAnimation = False
                FileClose(wRecFileNumber)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	''' <summary>
	''' bRecorderToggle is cleared first because RecorderStop may set it again when it moves on to a
	''' new recording file.
	''' </summary>
	Private Sub RecorderStartStop()
		Dim i As Short
        Try
            bRecorderToggle = False
            If bRecorderOn Then
                RecorderStop()
            Else
                RecorderStart()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	''' <summary>
	''' Unless a recording error occurred, an end mark is written. If the file end was reached and a
	''' next name is found, it sets bRecorderToggle, turns the recorder off and returns early,
	''' leaving the button text, drop mode and bFileEnd untouched.
	''' </summary>
	Private Sub RecorderStop()
        Try


            If Not bRecError Then
                RecorderSetEndMark()
                If bFileEnd Then
                    If GetNextRecName Then
                        bRecorderToggle = True
                        bRecorderOn = False
                        Exit Sub
                    End If
                End If
            End If
            bRecorderOn = False
            cmdRecorder.Text = sLanguage(11)
            ' Drag and drop onto the parameter grid is allowed again after recording.
            FlxParams.DropMode = DropModeEnum.Manual 'wieder erlauben
            bFileEnd = False
            bRecError = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	''' <summary>
	''' Switches the button text and flags to recording and resets the recorder timer.
	''' </summary>
	Private Sub RecorderStart()
        Try
            cmdRecorder.Text = sLanguage(10)
            bRecorderOn = True
            bStartRecWithComm = False
            bRecorderTimerInit = True
            fRecorderTimer = 0
            ' The last record time is placed one scan rate before the current timer value, so
            ' fMTimer 1000 and a scan rate of 50 give 950.
            fRecTimer = fMTimer - sGraphOptionsT.lRecScanRate
            ' With intervals on, the interval start is the window start date when a recording
            ' window is set, otherwise the current time.
            If sGraphOptionsT.bRecorderIntervallOn Then
                If sGraphOptionsT.bRecorderWindowOn Then
                    sGraphOptionsT.sRecordingIntervallStartDate = sGraphOptionsT.sRecordingStartDate
                Else
                    sGraphOptionsT.sRecordingIntervallStartDate = DateTime.Now
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


End Class
