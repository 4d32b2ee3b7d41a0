' Handles layout and mouse input for the graph form. ResizeMainWindow sizes the split container,
' window minimum size and parameter grids, then calls ResizeGraph. ResizeGraph lays out the graph,
' scale and button picture boxes, rescales the time axis and any zoom rectangle to the new pixel
' size, and repaints the grid and the saved graphic. Mouse handlers on picGraph2 and picZoom share
' the bZoom, bMouseInit, bShowPopUpMenu and bZoomBeforeMove flags and the capture point, so that a
' rubber-band rectangle, the crosshair and the popup menu exclude one another.
Imports HwParameters
Imports HwParameters.A310.ParaCalc
Imports System.Threading.Tasks
Imports System.Runtime.InteropServices

Partial Friend Class frmGraphT
    Inherits HwParameters.BasicForm

    'zoom

    'Tasks offen oder abgelaufen

    Private Sub ResizeFlexGrid()
        ' Each parameter column gets the wider of its header text and a fixed minimum, either a
        ' pixel value or the width of a sample string.
        Dim szParaName As Size
        Dim szParaValue As Size
        With FlxParams
            .BeginUpdate()
            szParaValue = TextRenderer.MeasureText("9999999", Me.Font)
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 1).ToString, Me.Font)
            ' Column 1 fits both the header and a seven-digit value; for example, a 40 px header
            ' and a 56 px "9999999" give 56 px.
            If szParaName.Width < szParaValue.Width Then .Cols(1).Width = szParaValue.Width Else .Cols(1).Width = szParaName.Width
            'Name
            szParaName = TextRenderer.MeasureText("wwwwwwwwwwwwwwwwwww", Me.Font)
            ' The name column is sized from a 19-character sample of wide letters rather than from
            ' its header, with at least 140 px.
            If szParaName.Width < 140 Then .Cols(2).Width = 140 Else .Cols(2).Width = szParaName.Width
            'Istwert
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 3).ToString, Me.Font)
            If szParaName.Width < 85 Then .Cols(3).Width = 85 Else .Cols(3).Width = szParaName.Width
            'Sollwert
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 4).ToString, Me.Font)

            If szParaName.Width < 85 Then .Cols(4).Width = 85 Else .Cols(4).Width = szParaName.Width
            'IstXyz
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 5).ToString, Me.Font)
            If szParaName.Width < szParaValue.Width Then .Cols(5).Width = szParaValue.Width Else .Cols(5).Width = szParaName.Width
            'Einheit
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 6).ToString, Me.Font)
            If szParaName.Width < 80 Then .Cols(6).Width = 80 Else .Cols(6).Width = szParaName.Width
            'Levelstatus (optional)
            szParaName = TextRenderer.MeasureText(FlxParams.Item(0, 7).ToString, Me.Font)
            If szParaName.Width < 80 Then .Cols(7).Width = 80 Else .Cols(7).Width = szParaName.Width
            .EndUpdate()
        End With
        ' The second grid copies the widths of columns 1, 2, 5 and 6 of the first grid, so its
        ' columns line up under them; this must run after the widths above are set.
        With FlxParams2
            .Cols(0).Width = FlxParams.Cols(1).Width
            .Cols(1).Width = FlxParams.Cols(2).Width 'Name
            .Cols(2).Width = FlxParams.Cols(5).Width
            .Cols(3).Width = FlxParams.Cols(6).Width 'Einheit
        End With
        SetSizeFormular()
    End Sub

    ''' <summary>
    ''' Reacts to size and font changes and does nothing until bLoadInit is set. Errors are shown in
    ''' a message box, not thrown.
    ''' </summary>
    Public Sub ResizeMainWindow()
        Dim iMinWidth As Integer

        Try
            If Not bLoadInit Then Return
            ' With no font change and the form's vertical scroll bar showing, only the pending
            ' flags are cleared and no layout is done.
            If (bFontChange = False And VerticalScroll.Visible) Then
                bFormResize = False
                bFontChange = False
                Exit Sub
            End If

            ' And binds tighter than Or, so layout runs when neither window is minimized, or in
            ' command mode regardless of window state.
            If Not (gfrmMain.WindowState = FormWindowState.Minimized) And Not (WindowState = FormWindowState.Minimized) Or bInCommandMode Then
                picGraph2.Graphics.Clear(ColorFromOle(lGraphBackColor))

                ' Minimum height of the graph area: X scale, close button and its offset, frame
                ' height and button panel offset added together.
                iGraphHeight = picScalaX.Height + cmdClose.Height + cmdClose.Top + fraGraph.Height + picButtons.Top
                If Not Me.Font.Size = wFontSize Then bFontChange = True

                ' While a drag resize is in progress, only the graph panel minimum is set and the
                ' current splitter position is saved for later.
                If bBeginresize Then
                    SplitContainer1.Panel1MinSize = iGraphHeight
                    wSplitterDistance = SplitContainer1.SplitterDistance
                Else
                    If bFontChange Then
                        SplitContainer1.Height = Me.ClientSize.Height
                        ' Limits the grid panel to at most the header plus wMaxGraph rows. For
                        ' example, container 600, row height 20, wMaxGraph 8 and splitter 4 give
                        ' 600 - 180 - 4 - 4 = 412, unless iGraphHeight is larger.
                        SplitContainer1.Panel1MinSize = Math.Max(iGraphHeight, SplitContainer1.Height - ((wMaxGraph + 1) * FlxParams.Rows(0).HeightDisplay) - SplitContainer1.SplitterWidth - 4)
                        ' Floating-point division: unless the grid panel holds exactly
                        ' wRowsVisibleCount rows, the target height is rebuilt from that row count
                        ' plus the splitter width and 4 px.
                        If SplitContainer1.Panel2.Height / FlxParams.Rows(0).HeightDisplay <> wRowsVisibleCount Then
                            wflexheight = wRowsVisibleCount * FlxParams.Rows(0).HeightDisplay + SplitContainer1.SplitterWidth + 4
                        Else
                            wflexheight = SplitContainer1.Panel2.Height
                        End If
                        ' When the graph panel is already at its minimum, the window height
                        ' changes instead of the splitter.
                        If SplitContainer1.Panel1.Height = SplitContainer1.Panel1MinSize Then 'Window Verkleinern 
                            Me.Height = SplitContainer1.Panel1.Height + wflexheight + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width
                        Else
                            ' The splitter moves only if the graph panel keeps its minimum height;
                            ' otherwise the window height is changed.
                            If SplitContainer1.Height - wflexheight >= SplitContainer1.Panel1MinSize Then
                                SplitContainer1.SplitterDistance = SplitContainer1.Height - wflexheight
                            Else
                                Me.Height = SplitContainer1.Panel1.Height + wflexheight + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width
                            End If
                        End If
                        iHeigthMin = iGraphHeight + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width + wflexheight
                    Else
                        ' Without a font change, the grid columns are re-measured first, and the
                        ' grid area is grown to wRowsVisibleCount rows only when fewer rows fit.
                        ResizeFlexGrid()
                        If SplitContainer1.Panel2.Height / FlxParams.Rows(0).HeightDisplay < wRowsVisibleCount Then
                            wflexheight = wRowsVisibleCount * FlxParams.Rows(0).HeightDisplay + 4
                        Else
                            wflexheight = SplitContainer1.Panel2.Height
                        End If
                        iHeigthMin = iGraphHeight + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width + wflexheight + SplitContainer1.SplitterWidth

                        SplitContainer1.Height = Me.ClientSize.Height
                        ' The existing comment continues on the next lines.
                        SplitContainer1.Panel1MinSize = Math.Max(iGraphHeight, SplitContainer1.Height - ((wMaxGraph + 1) * FlxParams.Rows(0).HeightDisplay) - SplitContainer1.SplitterWidth - 4) 'Bug von Microsoft? Wenn Flexgrid sichtbar, also größer 0. Dann kann der Splitter nicht vorher zur
                        'günstigsten Position gesetzt werden
                        If SplitContainer1.Height < SplitContainer1.Panel1.Height + SplitContainer1.Panel2.Height Then wSplitterDistance += 1
                        'Deswegen wird hier ein Trick angewendet
                        SplitContainer1.SplitterDistance = wSplitterDistance
                    End If

                End If

                ' Minimum width: grid width, first column of the second grid, both frame borders
                ' and 14 px.
                iMinWidth = 14 + FlxParams.Width + FlxParams2.Cols(0).Width + 2 * SystemInformation.FrameBorderSize.Width

                ' The minimum size is written only when it differs, and never while the form is
                ' maximized.
                If Me.MinimumSize.Height <> iHeigthMin Or Me.MinimumSize.Width <> iMinWidth Then
                    If WindowState <> FormWindowState.Maximized Then Me.MinimumSize = New Size(iMinWidth, iHeigthMin)
                End If

                ' The grid panel always keeps room for two rows.
                SplitContainer1.Panel2MinSize = FlxParams.Rows(0).HeightDisplay * 2

                ResizeGraph()

                ' The resize and font flags are cleared only after the whole layout has been
                ' applied.
                bFormResize = False
                bFontChange = False
                bSizerChange = False
                Me.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Places the Y scale at left, the graph to its right and the button panel at the right edge,
    ''' with the X scale below spanning all three. Derived values are then recalculated from the
    ''' graph's client size.
    ''' </summary>
    Public Sub ResizeGraph()

        picScalaY.Top = 7
        picScalaY.Left = 1
        picGraph2.Top = picScalaY.Top
        picButtons.Top = picScalaY.Top

        ' The graph fills the upper split panel minus its top offset and the X scale height.
        picGraph2.Height = SplitContainer1.Panel1.Height - picGraph2.Top - picScalaX.Height
        picButtons.Height = picGraph2.Height
        picScalaX.Top = picGraph2.Height + picGraph2.Top + 2

        picScalaY.Height = picGraph2.Height
        FlxParams2.Top = FlxParams.Top

        ' fraGraph sits at the bottom of the button panel.
        fraGraph.Top = picButtons.Height - fraGraph.Height
        picButtons.Left = Me.ClientSize.Width - picButtons.Width
        picGraph2.Left = picScalaY.Left + picScalaY.Width
        picGraph2.Width = picButtons.Left - picGraph2.Left

        picScalaX.Left = picScalaY.Left
        picScalaX.Width = picGraph2.Width + picScalaY.Width + picButtons.Width

        ' SetSizeFormular runs after the graph width is known and before the scroll and event
        ' controls are sized from it.
        SetSizeFormular()

        picHScrollGraph.Left = picScalaY.ClientRectangle.Width
        picHScrollGraph.Width = picGraph2.ClientRectangle.Width

        HScrollGraph.Width = picHScrollGraph.ClientRectangle.Width
        fraEvents.Width = picHScrollGraph.ClientRectangle.Width
        picEvents.Width = picHScrollGraph.ClientRectangle.Width
        fraNextEventButtons.Left = picHScrollGraph.Width + picHScrollGraph.Left

        lblEvents.Left = picScalaX.Left

        ' The old extents are kept so that the zoom rectangle can be scaled from the old size to
        ' the new one.
        fGraphYmaxOld = fGraphYmax
        fGraphXmaxOld = fGraphXmax
        fGraphXmax = picGraph2.ClientRectangle.Width
        ' One less than the client height, so Y holds the index of the last pixel row.
        fGraphYmax = picGraph2.ClientRectangle.Height - 1
        Dim ftPixOld As Double = fTPix

        ' Time per pixel: for example, wTimeBase 10 over an 800 px graph gives 1000 * 10 / 800 =
        ' 12.5.
        fTPix = 1000 * wTimeBase / fGraphXmax

        wGridX = 0
        fGridYPos = 0

        If bGrafikStart Then
            ' Graphik findet erneutes Setup statt
            fXNew = 0
            fXOld = 0
        Else
            'Veränderung der Zeskalierung mit der Größe der vergangenen Graphik
            fXNew = fXNew * ftPixOld / fTPix
            fXOld = fXOld * ftPixOld / fTPix
        End If

        ' The X scale reference point lies at three quarters of the width, for example 600 on an
        ' 800 px graph.
        fXPosForScale = 0.75 * fGraphXmax

        bGraphInit = True
        bValueInit = True

        bPicPaint = False

        'Zoomfenster ändern
        If bPicZoom Then
            ' The current zoom rectangle is scaled by the ratio of new to old extents on each
            ' axis.
            sZoomBorder(wAktZoomLevel).X1 = sZoomBorder(wAktZoomLevel).X1 * fGraphXmax / fGraphXmaxOld
            sZoomBorder(wAktZoomLevel).y1 = sZoomBorder(wAktZoomLevel).y1 * fGraphYmax / fGraphYmaxOld
            sZoomBorder(wAktZoomLevel).x2 = sZoomBorder(wAktZoomLevel).x2 * fGraphXmax / fGraphXmaxOld
            sZoomBorder(wAktZoomLevel).y2 = sZoomBorder(wAktZoomLevel).y2 * fGraphYmax / fGraphYmaxOld

            ' Clearing this lets the next zoom mouse move turn the crosshair back on.
            bZoomMouseMoveInit = False
            Zoom()
        End If

        ' The grid must be computed before it is painted.
        GetGrid()
        PaintGrid()

        fXStart = 0
        fXEnd = wTimeBase
        picScalaX.Refresh()

        CrosshairInit()

        ' The saved graphic is repainted only when neither a graphic start nor form initialization
        ' is pending.
        If Not bGrafikStart And Not bFormInit Then PaintSavedGrafik()
        picScalaY.Refresh()

    End Sub

    Private Sub frmGraphT_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed

        Try
            'In Task(0) ist PaintSavedGraphik gestartet
            Task.WaitAll(TaskList.ToArray, 1)
            GraphEnd()
            ' Clears the global form reference so that other code no longer uses the closing form.
            gfrmGraphT = Nothing
            If Not bFormWaitingActive Then Me.Visible = False
            If hLockClient <> 0 Then LockWindow()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub picGraph2_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph2.MouseDown
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        'Crosshair Daten anzeigen

        Try
            ' Clicks are ignored while a graphic start is in progress or the zoom picture is
            ' active.
            If bGrafikStart Or bPicZoomActive Then Return

            If eventArgs.Button = MouseButtons.Right Then
                ' If a left-button zoom start turned the crosshair off, the right button turns it
                ' back on once.
                If bMouseInit = True Then CrosshairOnOff(True) : bMouseInit = False
                bShowPopUpMenu = True
                ' The click point is kept so that a later move can tell a drag (relative
                ' measurement) from a plain click.
                pClick.X = CInt(X)
                pClick.Y = CInt(Y)
                CrossHairTrackOnoff(True)
                picVerticalClick.Left = CInt(picGraph2.Left + X)
                picHorizontalClick.Top = CInt(picGraph2.Top + Y)
                ' The Y scale is redrawn here only when offline.
                If Not bOnline Then picScalaY.Refresh()
            End If

            If eventArgs.Button = MouseButtons.Left Then

                ' Anfang Zoomen
                If Not bZoom Then
                    ' A left press hides the crosshair and starts a transparent rubber-band
                    ' rectangle on the graph at the capture point.
                    CrosshairOnOff(False)
                    bMouseInit = True
                    With oPbZoom
                        .BorderStyle = BorderStyle.FixedSingle
                        .Parent = picGraph2
                        .BackColor = Color.Transparent
                    End With
                    fCaptureMouseX = X
                    fCaptureMouseY = Y
                    bZoom = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the point to the plot area, X to 0 through fGraphXmax - 1 and Y to 0 through
    ''' fGraphYmax, then moves the crosshair lines and remembers the position.
    ''' </summary>
    Public Sub GraphMouseMove(ByVal X As Single, ByVal Y As Single)

        Try
            If X > fGraphXmax - 1 Then X = CSng(fGraphXmax - 1)
            If X < 0 Then X = 0
            If Y > fGraphYmax Then Y = CSng(fGraphYmax)
            If Y < 0 Then Y = 0

            picVerticalHair.Left = CInt(picGraph2.Left + X)
            picHorizontalHair.Top = CInt(picGraph2.Top + Y)
            picGraph2.Refresh()
            fMouseOldX = X
            fMouseOldY = Y
            If Not bGrafikStart Then picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub picGraph2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph2.MouseUp
        Try
            Dim X As Single = eventArgs.X
            Dim Y As Single = eventArgs.Y

            ' The same guards as MouseDown, so a release without a matching press has no effect.
            If bGrafikStart Or bPicZoomActive Then Return

            If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
                CrossHairTrackOnoff(False)

                ' The popup appears only after a right click without drag and only when
                ' lAktSavePos is not -1; otherwise the crosshair is restored.
                If bShowPopUpMenu And lAktSavePos <> -1 Then
                    SaveRec.Visible = bRecorderDataShow
                    EndLine.Visible = bNORROLIXEmployee Or bNORROLIXDevelopment
                    PopUpGraph.Show(picGraph2, CInt(X), CInt(Y))
                Else
                    CrosshairOnOff(True)
                    bMouseInit = False 'Verhindern, dass beide Mausknöpfe betätigt werden können
                End If
            End If

            If eventArgs.Button = MouseButtons.Right And bMessRelativ Then bMessRelativ = False 'Relativmessung Ausschalten

            'Zoomfenster ausgeben
            If eventArgs.Button = MouseButtons.Left And bZoom Then

                ' bZoom is cleared and the rectangle hidden before the size check, so a too-small
                ' drag also ends the zoom gesture.
                bZoom = False
                oPbZoom.Visible = False

                ' The rectangle's location and client size (less 3 px) become the current zoom
                ' level's borders, after which Zoom applies them.
                If oPbZoom.Width > 10 And oPbZoom.Height > 10 Then 'Block Aussuchen Weniger als 10 Pixel kein zoomen
                    sZoomBorder(wAktZoomLevel).X1 = oPbZoom.Location.X
                    sZoomBorder(wAktZoomLevel).y1 = oPbZoom.Location.Y
                    sZoomBorder(wAktZoomLevel).x2 = oPbZoom.Location.X + oPbZoom.ClientRectangle.Width - 3
                    sZoomBorder(wAktZoomLevel).y2 = oPbZoom.Location.Y + oPbZoom.ClientRectangle.Height - 3

                    'Zoom Starten
                    Zoom()

                    CrosshairInit()
                Else
                    CrosshairOnOff(True)
                    bMouseInit = False 'Verhindern, dass beide Mausknöpfe betätigt werden können
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' A double click inside the move zone does nothing; elsewhere it leaves the zoom view.
    ''' </summary>
    Private Sub picZoom_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picZoom.DoubleClick
        Try

            If bZoomBeforeMove Then Return

            CrossHairTrackOnoff(False)

            ' bViewInDatabase bei PicZoomOff nicht zurücksetzen - wird in Zoom vorher abgefragt
            PicZoomOff()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Any key release clears bShift.
    ''' </summary>
    Private Sub picZoom_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles picZoom.KeyUp
        bShift = False

    End Sub

    Private Sub picZoom_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles picZoom.PreviewKeyDown

        ' The existing comments give the key meanings; both Shift and Ctrl set the same flag.
        Select Case CShort(e.KeyCode)
            Case 16 'shift
                bShift = True
            Case 17 'control
                bShift = True

        End Select

    End Sub

    ''' <summary>
    ''' Right button prepares crosshair click markers and the popup, as on the main graph. Left
    ''' button either starts moving the zoom (in the move zone) or starts a new rectangle.
    ''' </summary>
    Private Sub picZoom_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseDown

        Try
            Dim X As Single = eventArgs.X
            Dim Y As Single = eventArgs.Y

            'PopUp-Menu
            If eventArgs.Button = MouseButtons.Right Then
                bShowPopUpMenu = True
                pClick.X = CInt(X)
                pClick.Y = CInt(Y)
                CrossHairTrackOnoff(True)
                picVerticalClick.Left = CInt(picZoom.Left + X)
                picHorizontalClick.Top = CInt(picZoom.Top + Y)
            End If

            If eventArgs.Button = MouseButtons.Left Then
                ' Anfang Zoomen
                If Not bZoom Then

                    ' Soll Zoom bewegt werden
                    If bZoomBeforeMove Then
                        bZoomMove = True

                    Else
                        ' Kein Zusatztaste - Neues Zoomfenster 
                        If X > 5 And X < (picZoom.ClientRectangle.Width - 5) And Y > 5 And Y < (picZoom.ClientRectangle.Height - 5) Then
                            CrosshairOnOff(False)
                            With oPbZoom
                                .BorderStyle = BorderStyle.FixedSingle
                                .Parent = picZoom
                                .BackColor = Color.Transparent
                            End With
                            fCaptureMouseX = X
                            fCaptureMouseY = Y
                            bZoom = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    Private Sub picZoom_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseMove

        Try
            ' Dividing Control.ModifierKeys by &H10000 leaves Shift, Ctrl and Alt as the bits 1, 2
            ' and 4, so 0 means no modifier is held.
            Dim Shift As Short = Control.ModifierKeys \ &H10000
            Dim X As Single = eventArgs.X
            Dim Y As Single = eventArgs.Y
            Dim m_X As Single

            If bPicZoomActive Then

                ' Anfang Zoomfenster vergrößern
                If eventArgs.Button = MouseButtons.Right Then
                    ' A right drag away from the click point switches to relative measurement and
                    ' cancels the popup.
                    If pClick.X - X = 0 And pClick.Y - Y = 0 Then 'Keine Relativmessung
                    Else
                        bZoomMessRelativ = True
                        bShowPopUpMenu = False
                    End If
                End If

                ' Neues Zoomfenster erzeugen
                ' Anfang zoombewegen
                If (CheckZoomMoveZone(X, Y)) Then

                    ' Inside the move zone, with no button or modifier, the flag is set and the
                    ' method returns before the reset at the end. bZoomBeforeMove therefore stays
                    ' set for DoubleClick and MouseDown until the pointer moves out.
                    If eventArgs.Button = MouseButtons.None And Shift = 0 Then
                        bZoomBeforeMove = True
                        If bZoomMouseMoveInit Then CrosshairOnOff(False) : bZoomMouseMoveInit = False
                        Exit Sub
                    End If
                End If

                ' Moves within 5 px of the client edges skip both the rectangle and the crosshair
                ' update.
                If X > 5 And X < picZoom.ClientRectangle.Width - 5 And Y > 5 And Y < picZoom.ClientRectangle.Height - 5 Then

                    If eventArgs.Button = MouseButtons.Left And bZoom Then
                        ' X is derived from the vertical drag so that the rectangle keeps the
                        ' graph's aspect ratio. For example, on an 800x400 graph with capture
                        ' point (100,100), Y 200 gives X 300, a 200x100 box.
                        m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)

                        If m_X < 5 Then m_X = 5
                        If m_X > fGraphZoomXmax - 1 Then m_X = CSng(fGraphZoomXmax - 1)
                        ' After X is clamped, Y is recomputed from it and clamped, and X is
                        ' derived once more, so both stay in range and keep the ratio.
                        Y = CSng(fGraphYmax / fGraphXmax * (m_X - fCaptureMouseX) + fCaptureMouseY)

                        If Y < 5 Then Y = 5
                        If Y > fGraphZoomYmax Then Y = CSng(fGraphZoomYmax)

                        m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
                        'neue Zommgröße

                        If Y < fCaptureMouseY Then
                            If m_X < fCaptureMouseX Then
                                ' The top-left corner is whichever of the capture point and the
                                ' current point lies above and to the left on each axis.
                                oPbZoom.Location = New Point(CInt(m_X), CInt(Y))
                            Else
                                oPbZoom.Location = New Point(CInt(fCaptureMouseX), CInt(Y))
                            End If
                        Else

                            If m_X < fCaptureMouseX Then
                                oPbZoom.Location = New Point(CInt(m_X), CInt(fCaptureMouseY))
                            Else
                                oPbZoom.Location = New Point(CInt(fCaptureMouseX), CInt(fCaptureMouseY))
                            End If

                        End If

                        ' Zoomfenster neu Zeichnen
                        oPbZoom.Height = CInt(Math.Abs(Y - fCaptureMouseY))
                        oPbZoom.Width = CInt(Math.Abs(m_X - fCaptureMouseX))
                        oPbZoom.Visible = True

                        fMouseOldX = m_X
                        fMouseOldY = Y
                    Else
                        ' The first normal move after a zoom change turns the crosshair back on.
                        If Not bZoomMouseMoveInit Then
                            bZoomMouseMoveInit = True
                            CrosshairOnOff(True)
                        End If

                        ' A set bMouseMoveStep suppresses the crosshair update for one move,
                        ' because the flag is cleared just below.
                        If bMouseMoveStep = False Then
                            ZoomMouseMove(X, Y)
                        End If

                    End If
                    bMouseMoveStep = False
                End If

            End If

            ' Every path that does not return early clears the move, zoom-move and shift flags and
            ' resets the cursor.
            bZoomBeforeMove = False
            bZoomMove = False
            bShift = False
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
