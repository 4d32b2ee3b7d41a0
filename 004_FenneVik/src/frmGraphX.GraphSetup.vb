' Sets up and redraws the curve display of the graph form: grid spacing, Y-scale label positions,
' default curve and print colours, the light or dark theme, curve parameters loaded from an INI
' file, the two parameter sets, the dotted grid and leaving zoom. All methods share the form-level
' sGraph array (20 curve slots), wMaxGraph (how many slots are in use), the sSavePos buffer and
' many boolean state flags. GraphInit has to run first because it sizes sSavePos and resets the
' flags that the painting routines test. GraphOptions passes values to the options dialog through
' vGlobalHandOver and wGlobalHandOver, then applies the changes through SetBackColor,
' PicGraphPaint, PaintSavedGrafik and ResizeMainWindow.
Imports HwParameters

Partial Friend Class frmGraphX
	Inherits BasicForm

    '************************************************************************************
    '* Calculate grid line delta for the given boundaries                               *
    '************************************************************************************
    Function GetGridDelta(ByVal min As Double, ByVal max As Double) As Double
        ' Picks a rounded grid step so that a span gives about 15 or fewer grid intervals. For
        ' example, min 0 and max 45 give fFactor 3 and potence 10, so the normalised factor is 0.3
        ' and the step is 5. Min 0 and max 150 give fFactor 10 and potence 100, so the factor is
        ' 0.1 and the step is 10.
        Try
            '--- calculate potence of new boundaries
            Dim fFactor As Double = (max - min) / 15
            ' Floor(log10(x) + 1) sets the power of ten so that fFactor / potence falls in (0.1,
            ' 1]. When max equals min, Log(0) is minus infinity, potence becomes 0 and the
            ' function returns 0.
            Dim potence As Double = 10 ^ Math.Floor((Math.Log(fFactor)) / (Math.Log(10)) + 1)
            ' Truncating to three decimals removes floating-point noise, so a value such as
            ' 0.1000000001 still counts as 0.1 in the first branch.
            fFactor = Fix(fFactor / potence * 1000) / 1000
            '--- calculate line delta
            If fFactor <= 0.1 Then
                Return 1 / 10 * potence
            ElseIf fFactor <= 0.2 Then
                Return 2 / 10 * potence
            ElseIf fFactor <= 0.5 Then
                Return 5 / 10 * potence
            Else
                Return 1 * potence
            End If
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Function

    '************************************************************************************
    '* Get and set Y-Scala                                                              *
    '************************************************************************************
    Sub GetYScala()
        Try
            ' One text height is the vertical size of each label slot. Every position below is a
            ' whole multiple of it, offset from the picture box edges.
            Dim wTextHeight As Short = TextHeight("0", picScalaY.CreateGraphics, Me.Font)
            Dim wCurveAnz, wCurveNo, wPos As Short

            ' First pass: counts the visible curves. Only that count is needed to centre the value
            ' labels in the second pass.
            wCurveAnz = 0
            For wCurveNo = 0 To wMaxGraph - 1
                ' The bitwise And works as a logical test here. Not bCurveBlank converts to -1 or
                ' 0, so the result is nonzero only when the curve has a parameter number and is
                ' not blanked.
                If sGraph(wCurveNo).lNumber And Not sGraph(wCurveNo).bCurveBlank Then
                    wCurveAnz = wCurveAnz + 1
                End If
            Next
            '--- get highest, lowest and middle position
            wPos = 0
            For wCurveNo = 0 To wMaxGraph - 1
                If sGraph(wCurveNo).lNumber And Not sGraph(wCurveNo).bCurveBlank Then
                    ' Each visible curve gets the next slot, wPos. Max labels stack downwards from
                    ' 2 px below the top, and min labels stack upwards from 2 px above the bottom.
                    sGraph(wCurveNo).wScalaMaxPos = 2 + (wPos * wTextHeight)
                    sGraph(wCurveNo).wScalaMinPos = picScalaY.ClientRectangle.Height - 2 - ((wPos + 1) * wTextHeight)
                    ' The value labels form a block centred vertically. With a height of 200, a
                    ' text height of 13 and 4 visible curves, the positions are 74, 87, 100 and
                    ' 113. An odd count gives half-text-height offsets, which are then rounded
                    ' into the Short.
                    sGraph(wCurveNo).wScalaValuePos = (picScalaY.ClientRectangle.Height / 2) - ((wCurveAnz / 2) - wPos) * wTextHeight
                    wPos = wPos + 1
                End If
            Next
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    '************************************************************************************
    '* Set graph informations                                                           *
    '************************************************************************************
    Sub GraphInit()
        Dim wCurveNo As Short
        Dim lIndex As Long
        Dim oDummy As Object = Nothing
        Dim bMinOffsetOrMinMaxOld As Object = Nothing

        Try
            '--- Number of saving points
            ReDim sSavePos(sGraphOptionsX.lMaxSavePoints)
            For lIndex = 0 To sGraphOptionsX.lMaxSavePoints
                sSavePos(lIndex).Initialize()
            Next
            '--- set curve color
            sGraph(0).lColor = ColorTranslator.ToOle(kBrightColor0)
            sGraph(1).lColor = ColorTranslator.ToOle(kBrightColor1)
            sGraph(2).lColor = ColorTranslator.ToOle(kBrightColor2)
            sGraph(3).lColor = &H8000&    'System.Drawing.Color.DarkGreen
            sGraph(4).lColor = &HFFFF&    'System.Drawing.Color.Yellow
            sGraph(5).lColor = &H800040   'System.Drawing.Color.Purple
            sGraph(6).lColor = &HFF00&    'System.Drawing.Color.Lime
            sGraph(7).lColor = &HFFFF00   'System.Drawing.Color.Turquoise
            sGraph(8).lColor = &HFF00FF   'System.Drawing.Color.Magenta
            sGraph(9).lColor = &H80FF&    'System.Drawing.Color.Orange
            sGraph(10).lColor = &H800080  'System.Drawing.Color.Purple 2
            sGraph(11).lColor = &HC0      'System.Drawing.Color.DarkRed
            sGraph(12).lColor = 5005000   'System.Drawing.Color.Gray
            sGraph(13).lColor = 50050     'System.Drawing.Color.cyan
            sGraph(14).lColor = 9998600   'System.Drawing.Color.Brown
            sGraph(15).lColor = 505080    'System.Drawing.Color.Olive
            sGraph(16).lColor = 9299      'System.Drawing.Color.LawnGreen
            sGraph(17).lColor = &H8080&   'System.Drawing.Color.DarkGoldenrod
            sGraph(18).lColor = 16711900  'System.Drawing.Color.HotPink
            sGraph(19).lColor = 16611700  'System.Drawing.Color.Orchid
            '--- set print color
            sGraph(0).lPrintColor = ColorTranslator.ToOle(kPrintColor0)
            sGraph(1).lPrintColor = ColorTranslator.ToOle(kPrintColor1)
            sGraph(2).lPrintColor = ColorTranslator.ToOle(kPrintColor2)
            sGraph(3).lPrintColor = ColorTranslator.ToOle(kPrintColor3)
            sGraph(4).lPrintColor = ColorTranslator.ToOle(kPrintColor4)
            sGraph(5).lPrintColor = ColorTranslator.ToOle(kPrintColor5)
            sGraph(6).lPrintColor = &H808080
            sGraph(7).lPrintColor = ColorTranslator.ToOle(kPrintColor7)
            sGraph(8).lPrintColor = kDarkEndLineColor
            '-- decreasing mark order
            sGraph(9).lPrintColor = &H80FF&  'Orange
            sGraph(10).lPrintColor = &H800080  'System.Drawing.Color.Purple 2
            sGraph(11).lPrintColor = 16711900  'System.Drawing.Color.HotPink
            sGraph(12).lPrintColor = 16611700  'System.Drawing.Color.Orchid
            sGraph(13).lPrintColor = 9998600  'System.Drawing.Color.Brown
            sGraph(14).lPrintColor = 5005000  'System.Drawing.Color.Gray
            sGraph(15).lPrintColor = 50050  'System.Drawing.Color.cyan
            sGraph(16).lPrintColor = &HC0  'System.Drawing.Color.DarkRed
            sGraph(17).lPrintColor = 9299   'System.Drawing.Color.LawnGreen
            sGraph(18).lPrintColor = &H8080&     'System.Drawing.Color.DarkGoldenrod
            sGraph(19).lPrintColor = &H800040  'System.Drawing.Color.Purple

            ' Clears the save-position start index of all 20 curves.
            For wCurveNo = 0 To 19
                lSavePosStart(wCurveNo) = 0
            Next
            ' Resets all state flags to a stopped, unzoomed and not-yet-initialised graph.
            ' bValueInit and bSavePosInit start True, so the first value and the first save
            ' position are set up freshly.
            bSetInit = False
            bLoadInit = False
            bGraphEnd = False
            bValueInit = True
            bHighSpeed = True
            bPicZoomActive = False
            bGraphInit = False
            bNewNumber = False
            bNewNumber2 = False
            bFormResize = False
            bGrafikStart = False
            bCmdClear = False
            bCmdStartStop = False
            bGraphOverFlow = False
            bMessRelativ = False
            bMessRelativInit = False
            bSet2Started = False
            bPicGraphPaint = False
            bPicPaint = False
            bSavePosInit = True
            bSavePosOv = False
            bSavePosOverflow = False
            bPrintGraph = False
            bCmdOptions = False
            bRecorderDataShow = False

            fMTimer = 0
            fValueTimer = 0
            ' -1 means no current save position yet. PicGraphPaint tests this before writing into
            ' sSavePos.
            lAktSavePos = -1
            fPaintTimeOffset = 0
            fXNew = 0
            fXOld = 0

            '---- Set always own systemname
            sMySystemName = sProperties.sSystemName
            hLockClient = 0

            ' Menu captions come from the sLanguage text table by index.
            MnuShowAll.Text = sLanguage(1287)
            MnuCurveColor.Text = sLanguage(1284)
            MnuCurveBlank.Text = sLanguage(1178)
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    '************************************************************************************
    '* Open graph properties dialog                                                     *
    '************************************************************************************
    Sub GraphOptions()
        Dim wCursorPos As Short
        Dim bSetParam As Boolean = False
        Dim bRangeUpdate As Boolean = False
        Dim cNewStyle As C1.Win.C1FlexGrid.CellStyle

        Try
            ' Copies the current colours into the arrays that are shared with the options dialog.
            ' After the dialog closes, its choices are read back from these arrays.
            For wCursorPos = 0 To 19
                lCurveColor(wCursorPos) = sGraph(wCursorPos).lColor
                lCurvePrintColor(wCursorPos) = sGraph(wCursorPos).lPrintColor
            Next

            ' Slot layout of the values handed to the dialog: 0 = min/offset mode, 1 = dark
            ' background, 2 = curve count, 3 = line or point mode, 4 = grid sizing, 6 = rebuild
            ' the parameter set. Slot 5 is not set here.
            ReDim vGlobalHandOver(6)
            vGlobalHandOver(0) = bMinOffsetOrMinMax
            vGlobalHandOver(1) = bDarkBackground
            vGlobalHandOver(2) = wMaxGraph
            vGlobalHandOver(3) = bCurveLineOrPoint
            vGlobalHandOver(4) = 0 ' grid Sizing
            vGlobalHandOver(6) = False 'rebuild param set
            ' wGlobalHandOver is preset to 5. Afterwards a value of 1 means the dialog confirmed
            ' new colours.
            wGlobalHandOver = 5
            ' The dialog is only opened when no instance exists. If it is skipped, every handover
            ' value stays unchanged, so no change branch below fires.
            If IsNothing(gfrmGraphOptions) Then
                gfrmGraphOptions = New frmGraphOptions
                Try
                    MainModule.ShowModalWindow(gfrmGraphOptions)
                Catch e As Exception
                    MessageBox.Show(e.ToString)
                End Try
                gfrmGraphOptions = Nothing
            End If

            Dim bNewColors As Boolean = (wGlobalHandOver = 1)
            sRecFileName = sFileDlg(13).sFileName
            wRecFileNo = 1

            ' A changed curve count changes the grid row count. Rows are curve count + 1 because
            ' row 0 is the fixed header and curve N sits in row N + 1.
            If vGlobalHandOver(2) <> wMaxGraph Then
                bRangeUpdate = True
                bSetInit = False
                If wMaxGraph < vGlobalHandOver(2) Then
                    wMaxGraph = vGlobalHandOver(2)
                    FlxParams.Rows.Count = wMaxGraph + 1
                    FlxParams2.Rows.Count = FlxParams.Rows.Count

					' In recorder mode the parameter sets are not rebuilt immediately. bSetParam
					' defers the work to the reload through the waiting window further down.
					If bRecorderDataShow Then
						bSetParam = True
					Else
						CheckParamSets()
					End If
				Else
                    wMaxGraph = vGlobalHandOver(2)
                    FlxParams.Rows.Count = wMaxGraph + 1
                    FlxParams2.Rows.Count = FlxParams.Rows.Count
                End If
            End If

            ' Switching between min/offset and min/max mode needs the parameter sets checked
            ' again, except in recorder mode.
            If vGlobalHandOver(0) <> bMinOffsetOrMinMax Then
                bMinOffsetOrMinMax = vGlobalHandOver(0)
                If Not bRecorderDataShow Then CheckParamSets()
            End If

            Dim iCount As Integer
            Dim iSavePos As Integer
            If sGraphOptionsX.lMaxSavePoints <> sSavePos.GetUpperBound(0) Then

                ' iCount is the old element count. Only when it is below the new count is every
                ' entry reinitialised, old ones included. On shrinking, the remaining entries are
                ' kept.
                iCount = UBound(sSavePos) + 1
                ReDim Preserve sSavePos(sGraphOptionsX.lMaxSavePoints)
                If iCount <= sGraphOptionsX.lMaxSavePoints Then
                    For iSavePos = 0 To sGraphOptionsX.lMaxSavePoints
                        sSavePos(iSavePos).Initialize()
                    Next
                End If
                If bRecorderDataShow Then bSetParam = True
                bSavePosOverflow = False
            End If

            ' Either a rebuild requested by the dialog or a deferred recorder change reloads the
            ' recorder data behind a waiting window. wGlobalHandOver is reset to 5 first, as the
            ' handover value for that call.
            If vGlobalHandOver(6) = True Or bSetParam = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                wGlobalHandOver = 5
                ShowWaitingWindow(eWaitingRoutine.eLoadRecorderData, sLanguage(529), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            End If


            '************************************************************************************
            'Set new colors after change
            '************************************************************************************
            If bNewColors Then
                ' New colours also count as a range update, so the window is resized and redrawn
                ' below. The background is applied first, and then the curves are repainted with
                ' their new colours.
                bRangeUpdate = True
                bDarkBackground = vGlobalHandOver(1)
                SetBackColor()

                '--- set curve color
                For wCursorPos = 0 To 19
                    sGraph(wCursorPos).lColor = lCurveColor(wCursorPos)
                Next
                PicGraphPaint()
            End If


            If bRangeUpdate Then
                ' The cursor colour is derived from the dark-background choice returned by the
                ' dialog, using the same colours as SetBackColor.
                lCursorColor = IIf(vGlobalHandOver(1), ColorTranslator.ToOle(kDarkCursorColor), &H808080)
                ResizeMainWindow()
            End If

            ' Each visible curve row gets its own named style "newN", created once and then
            ' reused. Its text colour is the curve colour. Only the first curve row also gets a
            ' background colour, which depends on the theme.
            For wCursorPos = 0 To wMaxGraph - 1
                If FlxParams.Styles("new" & wCursorPos.ToString) Is Nothing Then
                    FlxParams.Styles.Add("new" & wCursorPos.ToString)
                End If
                cNewStyle = FlxParams.Styles("new" & wCursorPos.ToString)
                cNewStyle.ForeColor = ColorFromOle(sGraph(wCursorPos).lColor)
                If (wCursorPos = 0) Then
                    cNewStyle.BackColor = IIf(bDarkBackground, kBrightFormBackColor, ColorFromOle(&H808080))
                End If
                FlxParams.Rows(wCursorPos + 1).Style = cNewStyle
            Next

            ' Print colours are always copied back, even when the dialog was not confirmed with
            ' new colours.
            For wCursorPos = 0 To 19
                sGraph(wCursorPos).lPrintColor = lCurvePrintColor(wCursorPos)
            Next

            ' Switching between line and point mode redraws the saved graphic. If zoom is active,
            ' the zoom view and crosshair are rebuilt as well, so they match the new mode.
            If vGlobalHandOver(3) <> bCurveLineOrPoint Then
                bCurveLineOrPoint = vGlobalHandOver(3)
                PaintSavedGrafik()
                If bPicZoomActive Then
                    Zoom()
                    CrosshairInit()
                End If
            End If

            ' Clears the flag that marks the options dialog as in progress.
            bCmdOptions = False
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    '************************************************************************************
    '* Set background color                                                             *
    '************************************************************************************
    Private Sub SetBackColor()
        Try
            ' LockWindowUpdate suspends painting of the form while many controls change colour,
            ' which avoids flicker. The call with 0 releases it.
            LockWindowUpdate(Me.Handle.ToInt32)

            ' The dark theme uses grey surrounds and the dark graph background constant. The grey
            ' border, grid and editor settings are applied in both branches.
            If bDarkBackground Then
                Me.BackColor = ColorFromOle(&H808080)                 'Gray
                picButtons.BackColor = ColorFromOle(&H808080)                 'Gray

                FlxParams.BackColor = ColorFromOle(&H808080)

                FlxParams.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams.Styles.Fixed.Border.Color = Color.DarkGray
                FlxParams.Styles.Editor.BackColor = Color.White
                FlxParams2.Styles.Editor.BackColor = Color.White

                '--- set Focus color to Highlight color
                FlxParams.Styles.Focus.BackColor = FlxParams.Styles.Highlight.BackColor
                FlxParams2.Styles.Focus.BackColor = FlxParams2.Styles.Highlight.BackColor
                FlxParams2.Styles.Fixed.BackColor = System.Drawing.SystemColors.Window
                FlxParams2.BackColor = ColorFromOle(&H808080)
                FlxParams2.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams2.Styles.Fixed.Border.Color = Color.DarkGray

                picGraph.BackColor = kDarkGraphBackColor

                picZoom.BackColor = kDarkGraphBackColor
                picScalaX.BackColor = ColorFromOle(&H808080)
                picScalaY.BackColor = ColorFromOle(&H808080)
                fraGraph.BackColor = ColorFromOle(&H808080)
                lblScan.BackColor = ColorFromOle(&H808080)
                lblScanRate.BackColor = ColorFromOle(&H808080)
                lblAktTime.BackColor = ColorFromOle(&H808080)
                ' The stored OLE colour values (graph background, cursor, end line, grid, text)
                ' are what the drawing routines use, not the control BackColor properties.
                lGraphBackColor = ColorTranslator.ToOle(kDarkGraphBackColor)
                lCursorColor = ColorTranslator.ToOle(kDarkCursorColor)
                lEndLineColor = kDarkEndLineColor
                lGridColor = &H808080
                lTextColor = &H808080
            Else

                Me.BackColor = kBrightFormBackColor
                picGraph.BackColor = kBrightGraphBackColor
                picZoom.BackColor = kBrightGraphBackColor
                picButtons.BackColor = kBrightFormBackColor

                FlxParams.Styles.Editor.BackColor = Color.White
                FlxParams2.Styles.Editor.BackColor = Color.White
                FlxParams.Styles.Focus.BackColor = FlxParams.Styles.Highlight.BackColor
                FlxParams2.Styles.Focus.BackColor = FlxParams2.Styles.Highlight.BackColor
                FlxParams2.Styles.Fixed.BackColor = System.Drawing.SystemColors.Window
                FlxParams.BackColor = kBrightFormBackColor
                FlxParams2.BackColor = FlxParams.BackColor
                FlxParams.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams.Styles.Fixed.Border.Color = Color.DarkGray
                FlxParams.Styles.Fixed.BackColor = System.Drawing.Color.White
                FlxParams2.Styles.Normal.Border.Color = Color.DarkGray
                FlxParams2.Styles.Fixed.Border.Color = Color.DarkGray
                FlxParams2.Styles.Fixed.BackColor = System.Drawing.Color.White

                picScalaX.BackColor = kBrightFormBackColor
                picScalaY.BackColor = kBrightFormBackColor
                fraGraph.BackColor = kBrightFormBackColor
                lblScan.BackColor = kBrightFormBackColor
                lblScanRate.BackColor = kBrightFormBackColor
                lblAktTime.BackColor = kBrightFormBackColor
                lGraphBackColor = ColorTranslator.ToOle(kBrightGraphBackColor)
                lCursorColor = &H808080
                lEndLineColor = &H808080
                lGridColor = &H808080
                lTextColor = ColorTranslator.ToOle(kBrightFormBackColor)
            End If

            LockWindowUpdate(0)
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    '************************************************************************************
    '* Load saved parameter                                                             *
    '************************************************************************************
    Sub LoadCurveParams()
        Dim wCursorPos As Short
        Dim sSectionName As String = ""
        Dim sFileName As String = ""

        Try
            ' The INI path comes from file dialog entry 5. Every read falls back to "0", so
            ' missing keys give parameter number 0 (no curve), zero limits, and False for blank
            ' and highlight.
            sFileName = sFileDlg(5).sPath & sFileDlg(5).sFileName
            For wCursorPos = 0 To 19
                ' Curve N is stored in section "CurveN". Its highlight flag is read from the
                ' nested section name "CurveN\CurveN".
                sSectionName = "Curve" & Trim((wCursorPos))
                sGraph(wCursorPos).lNumber = GetIniValueFile(sSectionName, "Number", "0", sFileName)
                sGraph(wCursorPos).fGraphMin = GetIniValueFile(sSectionName, "GraphMin", "0", sFileName)
                sGraph(wCursorPos).fGraphMax = GetIniValueFile(sSectionName, "GraphMax", "0", sFileName)
                sGraph(wCursorPos).bCurveBlank = GetIniValueFile(sSectionName, "CurveBlank", "0", sFileName)
                sGraph(wCursorPos).bCurveHighLight = GetIniValueFile(sSectionName & "\Curve" & Trim((wCursorPos)), "Highlight", "0", sFileName)
            Next

            For wCursorPos = 0 To 19
                ' The parameter numbers shown in the grid are stored as keys Number0 to Number19
                ' in section ShowParams.
                sGraphNo(wCursorPos).lNumber = GetIniValueFile("ShowParams", "Number" & Trim((wCursorPos)), "0", sFileName)
            Next
            ' When online, the loaded curves take effect on the next acquisition restart through
            ' bSetInit and bCmdClear. When offline, the parameter sets are checked at once.
            If bOnline Then
                bSetInit = False
                bCmdClear = True
            Else
                CheckParamSets()
            End If
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    '************************************************************************************
    '* Create graph set                                                                 *
    '************************************************************************************
    Function MakeGraphSet() As Boolean
        Dim wSetCursor As Short
        Try
            ' Rebuilds the graph set from scratch. Parameter 3870 is always added first, then
            ' every nonzero curve number of all 20 slots, not only the first wMaxGraph. The result
            ' is the result of MakeSet, or False if an exception is caught.
            ClearSet(wGraphXSetNumber, False)
            AddToSet(3870, wGraphXSetNumber)
            For wSetCursor = 0 To 19
                If sGraph(wSetCursor).lNumber Then
                    AddToSet(sGraph(wSetCursor).lNumber, wGraphXSetNumber)
                End If
            Next
            MakeGraphSet = MakeSet(wGraphXSetNumber)
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Function

    '************************************************************************************
    '* Create parameter set                                                             *
    '************************************************************************************
    Function MakeParamSet() As Boolean
        Dim wSetCursor As Short

        Try
            ' Unlike MakeGraphSet, only the first wMaxGraph displayed parameter numbers are added.
            ClearSet(wParamXSetNumber, False)
            For wSetCursor = 0 To wMaxGraph - 1
                If sGraphNo(wSetCursor).lNumber Then
                    AddToSet(sGraphNo(wSetCursor).lNumber, wParamXSetNumber)
                End If
            Next

            ' An empty set counts as success but is not started. If MakeSet fails, column 5 of
            ' each curve row is cleared, so no stale values remain on display.
            If sSet(wParamXSetNumber).wSetLength Then
                MakeParamSet = MakeSet(wParamXSetNumber)
                If MakeParamSet Then
                    bSet2Started = True
                Else
                    For wSetCursor = 0 To wMaxGraph - 1
                        FlxParams(wSetCursor + 1, 5) = ""
                    Next
                    bSet2Started = False
                End If
            Else
                MakeParamSet = True
                bSet2Started = False
            End If
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Function

    '************************************************************************************
    '* Paint grid                                                                       *
    '************************************************************************************
    Private Sub PaintGrid()
        Dim wCount As Short
        Dim wCountY As Short
        Dim wCountX As Short
        Dim dPos As Double
        ' The pen is disposed after the Try block, so it is also released when an exception is
        ' caught.
        Dim penGrid As New Pen(ColorFromOle(lGridColor), 1)

        Try
            picGraph.ForeColor = ColorFromOle(lGridColor)
            'Create vertical grid lines
            For wCount = 0 To wGridXAnz
                dPos = fGridX(wCount)
                For wCountY = 0 To CType(fGraphYmax, Short) Step 3
                    picGraph.Graphics.DrawEllipse(penGrid, CType(dPos, Single), CType(wCountY, Single), 1, 1)
                Next
            Next

            'Create horizontal grid lines
            For wCount = 0 To 8
                dPos = fGridY(wCount)
                For wCountX = 0 To CType(fGraphXmax, Short) Step 3
                    picGraph.Graphics.DrawEllipse(penGrid, CType(wCountX, Single), CType(dPos, Single), 1, 1)
                Next
            Next
            ' The dots are drawn on picGraph's Graphics surface, so the control is invalidated to
            ' make them visible.
            picGraph.Invalidate()
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
        penGrid.Dispose()
    End Sub

    '************************************************************************************
    '*                                                                                  *
    '* Routine zum Starten der Grafik                                                   *
    '*                                                                                  *
    '************************************************************************************
    '
    Public Sub PicGraphPaint()
        ' When no paint is in progress, the saved graphic is repainted. If acquisition is running
        ' and a save position exists, that position's X is reset to 0 first.
        If bPicPaint = False Then
            If bGrafikStart And Not lAktSavePos = -1 Then
                sSavePos(lAktSavePos).X = 0
            End If
            PaintSavedGrafik()
        End If
        picScalaY.Refresh()
        'Ab hier Neustart der Grafik
        If bGrafikStart And Not fXOld = 0 And fXOld < fGraphXmax - 1 Then
            fXOld = fXOld + 2
            bGraphInit = True
            bValueInit = True
        End If
        bPicGraphPaint = False
    End Sub

    '************************************************************************************
    '* Switch off zoom                                                                  *
    '************************************************************************************
    Sub PicZoomOff()
        ' Does nothing unless zoom is on. It hides the zoom picture, resets the zoom levels and
        ' crosshair, and repaints the main graph.
        If bPicZoom Then
            picZoom.Visible = False
            bPicZoom = False
            bPicZoomActive = False
            bZoomMouseMoveInit = False
            wAktZoomLevel = 0
            wMaxZoomLevel = 0
            CrosshairInit()
            PicGraphPaint()
            ' The init flags are set after the repaint, so live drawing restarts cleanly whether
            ' or not PicGraphPaint already set them.
            bGraphInit = True
            bValueInit = True
        End If
    End Sub
End Class
