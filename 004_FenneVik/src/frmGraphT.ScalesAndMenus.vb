' Draws the time and value scales of a graph form, drives the per-curve context menu and places
' the crosshair lines over the plot. Scrollbar events turn the scroll position into a visible time
' window (fXStart to fXEnd), repaint the X scale at once and repaint the stored graph only once a
' drag ends. Painting the Y scale runs in two steps: GetYScala lays out label positions for each
' visible curve, then PaintYScala draws the min/max labels and writes the value under the cursor
' into column 7 of FlxParams, for either the main plot or the zoom view. The menu handlers change
' flags in the shared sGraph array for the curve that MakeListCurveMenu stored in CurveOptIndex,
' update that row's icon through CheckCurveOpt and repaint. The crosshair helpers size one-pixel
' picture boxes over picGraph2 or picZoom and pass their mouse clicks on to the plot underneath.
Imports System.Runtime.InteropServices
Imports ScintillaNET
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.C1Zip
Imports C1.Win.C1Gauge
Imports C1.C1Preview
Imports C1.Win.C1Sizer
Imports C1.Win.C1Input
Imports C1.Win.C1SuperTooltip
Imports System.ComponentModel
Imports System.Security.Permissions

Partial Friend Class frmGraphT
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Enables the recorder and start buttons and sets bGraphParamInit only when online and a
    ''' parameter is present; with nothing present it disables them and, if drawing is running, sets
    ''' bCmdStartStop.
    ''' </summary>
    Private Sub CheckAllRows()
        Try
            If bOnline Then
                ' Text still in an open cell editor counts as a parameter even before it is
                ' committed to the grid, so it is checked before the stored cells.
                If FlxParams.Editor IsNot Nothing Then
                    If FlxParams.Editor.Text.Length > 0 Then
                        cmdRecorder.Enabled = True
                        Me.cmdStart.Enabled = True
                        bGraphParamInit = True
                        Return
                    End If
                End If

                Dim i As Short = 0
                While i < wMaxGraph
                    ' Grid row i+1 belongs to graph i throughout this form; column 1 holds the
                    ' parameter entry.
                    If FlxParams(i + 1, 1) IsNot Nothing Then
                        cmdRecorder.Enabled = True
                        Me.cmdStart.Enabled = True
                        bGraphParamInit = True
                        Return
                    End If
                    i += 1
                End While
            End If
            cmdRecorder.Enabled = False
            Me.cmdStart.Enabled = False
            bGraphParamInit = False
            If bGrafikStart Then
                bCmdStartStop = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the column-0 icon of row Index+1 and the Boolean user data of columns 3 and 4 from the
    ''' curve's flags. A slot with lNumber &lt;= 0 gets no icon and False on both. A hidden curve
    ''' gets image 0, an autoscaled curve outside the recorder view gets image 1, and any other
    ''' curve gets image 2 with True on both. Example: lNumber 5, not hidden, bAutoScale True,
    ''' bRecorderDataShow True gives image 2 and True on both, so autoscale has no effect on the row
    ''' in the recorder view.
    ''' </summary>
    Private Sub CheckCurveOpt(ByVal Index As Short)
        Try
            With FlxParams
                If sGraph(Index).lNumber > 0 Then
                    If sGraph(Index).bCurveBlank Or (sGraph(Index).bAutoScale And Not bRecorderDataShow) Then
                        If sGraph(Index).bCurveBlank Then
                            .[SetCellImage](Index + 1, 0, ImageList2.Images(0))
                        Else
                            .[SetCellImage](Index + 1, 0, ImageList2.Images(1))
                        End If

                        ' This is reached for hidden curves as well, so a hidden autoscaled curve
                        ' still gets column 3 False even in the recorder view.
                        If sGraph(Index).bAutoScale Then
                            .[SetUserData](Index + 1, 3, False)
                            If bMinOffsetOrMinMax Then
                                .[SetUserData](Index + 1, 4, True)
                            Else
                                .[SetUserData](Index + 1, 4, False)
                            End If
                        Else
                            .[SetUserData](Index + 1, 3, True)
                            .[SetUserData](Index + 1, 4, True)
                        End If
                    Else
                        .[SetCellImage](Index + 1, 0, ImageList2.Images(2))
                        .[SetUserData](Index + 1, 3, True)
                        .[SetUserData](Index + 1, 4, True)
                    End If
                Else
                    .[SetCellImage](Index + 1, 0, Nothing)
                    .[SetUserData](Index + 1, 3, False)
                    .[SetUserData](Index + 1, 4, False)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the dropped file's folder and name in slot 3 of sFileDlg and sets bRecDragDrop, then
    ''' calls cmdOptions_Click directly, so both must be set before that call.
    ''' </summary>
    Public Sub RecFileDragDrop(ByVal sFileName As String)

        Try
            bRecDragDrop = True
            sFileDlg(3).sPath = GetPath(sFileName)
            sFileDlg(3).sFileName = Files.GetFilename(sFileName)
            cmdOptions_Click(cmdOptions, New System.EventArgs())

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' While the thumb is dragged, oScrollType stays ThumbTrack. A ThumbPosition that follows it
    ''' marks the release: the type is reset to -1 and ValueChanged is called once more, so the full
    ''' repaint runs then.
    ''' </summary>
    Private Sub HScrollGraph_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollGraph.Scroll

        If (oScrollType = ScrollEventType.ThumbTrack And e.Type = ScrollEventType.ThumbPosition) Then
            oScrollType = -1
            HScrollGraph_ValueChanged(HScrollGraph, Nothing)
        Else
            oScrollType = e.Type
        End If
    End Sub
    Private Sub HScrollGraph_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HScrollGraph.ValueChanged

        If bFormIsLoaded And HScrollGraph.Enabled Then
            ' fDeltaScroll counts the scroll steps between Value and the highest reachable value
            ' (Maximum - LargeChange + 1). Example: Maximum 100, LargeChange 10, Value 91 gives 0,
            ' so the window is fPaintTimeOffset to wTimeBase + fPaintTimeOffset. Value 81 gives
            ' 10, which moves both ends back by 10 * fGridDelta.
            fDeltaScroll = HScrollGraph.Maximum - (HScrollGraph.LargeChange - 1) - HScrollGraph.Value
            fXEnd = (-fGridDelta) * fDeltaScroll + wTimeBase + fPaintTimeOffset
            fXStart = (-fGridDelta) * fDeltaScroll + fPaintTimeOffset
            picScalaX.Refresh()

            ' During a thumb drag only the X scale is redrawn; the stored graph is repainted after
            ' release, when the Scroll handler has reset oScrollType.
            If oScrollType <> ScrollEventType.ThumbTrack Then
                PaintSavedGrafik()
                oScrollType = -1
            End If

        Else
            picScalaX.Refresh()
        End If
    End Sub
    Private Sub picScalaX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picScalaX.Paint

        If bFormIsLoaded Then
            Dim gpicScalaX As Graphics = e.Graphics
            PaintXScala(gpicScalaX)
        End If
    End Sub

    ''' <summary>
    ''' Draws the start time at the left edge of the plot (after the Y-scale width), a label at
    ''' every fGridDelta centred on its pixel position, the end time right-aligned to picGraph2's
    ''' right edge, and the unit "[s]" beyond it.
    ''' </summary>
    Public Sub PaintXScala(ByVal gpicScalaX As System.Drawing.Graphics)
        Dim i As Double

        Dim Text As String = ""
        Dim sFormat As String = ""

        Try

            ' A zero grid step would give the label loop a Step of 0, so nothing is drawn in that
            ' case.
            If fGridDelta = 0 Then Exit Sub
            sFormat = GetScaleFormat(fGridDelta)

            Text = Format(fXStart, sFormat)
            Dim XPos As Single = picScalaY.ClientRectangle.Width
            Dim YPos As Single = 0
            gpicScalaX.DrawString(Text, Me.Font, Brushes.Black, XPos, YPos)

            Dim uDeltaText As Double = fGridDelta
            ' The upper bound stops half a step before fXEnd, so the last grid label is not drawn
            ' over the end label, which is drawn separately. Example: window 0 to 10 with step 2
            ' labels 2, 4, 6 and 8 here, and 10 below.
            For i = fXStart + fGridDelta To fXEnd - fGridDelta / 2 Step uDeltaText
                If i <> fXEnd Then
                    Text = Format(i, sFormat)
                    ' Converts time to pixels as a fraction of the window times fGraphXmax.
                    ' Example: i = 4, window 0 to 10, fGraphXmax 500 gives 200 px, plus the
                    ' Y-scale width, minus half the text width.
                    XPos = picScalaY.ClientRectangle.Width + (i - fXStart) * fGraphXmax / (fXEnd - fXStart) - TextWidth(Text, gpicScalaX) / 2
                    YPos = 0
                    gpicScalaX.DrawString(Text, Me.Font, Brushes.Black, XPos, YPos)
                End If
            Next i

            Text = Format(fXEnd, sFormat)
            XPos = picScalaY.ClientRectangle.Width + picGraph2.ClientRectangle.Width - TextWidth(Text, gpicScalaX)
            YPos = 0
            gpicScalaX.DrawString(Text, Me.Font, Brushes.Black, XPos, YPos)

            Text = "[s]"
            XPos = picScalaY.ClientRectangle.Width + picGraph2.ClientRectangle.Width + TextWidth(Text, gpicScalaX)
            YPos = 5
            gpicScalaX.DrawString(Text, Me.Font, Brushes.Black, XPos, YPos)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' The measured width is in the graphics object's current page unit and is converted to Integer
    ''' on return.
    ''' </summary>
    Private Function TextWidth(ByVal str As String, ByVal G As Graphics) As Integer

        TextWidth = G.MeasureString(str, Font).Width
    End Function

    Private Function TextWidth(ByVal str As String, ByVal G As Graphics, ByVal oFont As Font) As Integer

        ' This overload switches G to millimetres and leaves it that way, so later measuring or
        ' drawing on the same G uses millimetres until TextWidthInPixel sets pixels again.
        G.PageUnit = GraphicsUnit.Millimeter
        TextWidth = G.MeasureString(str, oFont).Width
    End Function

    Private Function TextWidthInPixel(ByVal str As String, ByVal G As Graphics, ByVal oFont As Font) As Integer

        G.PageUnit = GraphicsUnit.Pixel
        TextWidthInPixel = G.MeasureString(str, oFont).Width
    End Function

    Private Function TextHeight(ByVal str As String, ByVal G As Graphics) As Integer
        TextHeight = G.MeasureString(str, Font).Height
    End Function

    Private Function TextHeight(ByVal str As String, ByVal G As Graphics, ByVal oFont As Font) As Integer
        TextHeight = G.MeasureString(str, oFont).Height
    End Function


    Private Sub picScalaY_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picScalaY.Paint
        If bFormIsLoaded = False Then
            Return
        End If

        Dim gpicScalaY As Graphics = e.Graphics

        GetYScala(gpicScalaY)
        PaintYScala(gpicScalaY)
    End Sub

    ''' <summary>
    ''' Gives each visible curve a slot in its own row of text: max labels stack down from the top,
    ''' min labels stack up from the bottom, and value labels are centred on the middle. Example:
    ''' height 200, text height 13, lNumGraphs 3, second visible curve (slot 1) gives max 15, min
    ''' 172 and value 93.5 before it is stored.
    ''' </summary>
    Public Sub GetYScala(ByVal gpicScalaY As System.Drawing.Graphics)
        Try
            Dim uTextHeight As Short = TextHeight("0", gpicScalaY)
            Dim i As Short

            ' lNumGraphs also counts hidden curves that have a parameter, while uGraphIndex below
            ' counts only visible ones, so the centred block is sized for all assigned curves.
            Dim lNumGraphs As Short = 0
            For i = 0 To wMaxGraph - 1
                If (sGraph(i).lNumber <> 0) Then lNumGraphs = lNumGraphs + 1
            Next i

            Dim uGraphIndex As Short = 0
            For i = 0 To wMaxGraph - 1
                ' lNumber is an integer and Not on a Boolean gives 0 or -1, so this bitwise And is
                ' nonzero exactly when lNumber is nonzero and the curve is not hidden.
                If (sGraph(i).lNumber And Not sGraph(i).bCurveBlank) Then
                    ' Mitteltext oberen Rand (incl. LineDelta) zuweisen
                    sGraph(i).wScalaMaxPos = 2 + uGraphIndex * uTextHeight
                    ' Mitteltext unteren Rand (incl. LineDelta) zuweisen
                    sGraph(i).wScalaMinPos = picScalaY.ClientRectangle.Height - 2 - (uGraphIndex + 1) * uTextHeight
                    ' Mittenabweichung von der maximalen Aufteilung errechnen
                    sGraph(i).wScalaValuePos = picScalaY.ClientRectangle.Height / 2 - (lNumGraphs / 2 - uGraphIndex) * uTextHeight
                    uGraphIndex = uGraphIndex + 1
                End If
            Next i
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' First, in live online mode, draws each visible curve's max and min label in its own colour
    ''' at the positions from GetYScala and clears column 7. Then it turns the last mouse position
    ''' into a time for lblAktTime and a value per curve for column 7, using the main plot when the
    ''' zoom is closed and the zoom view otherwise. GetYScala must run first on the same paint.
    ''' </summary>
    Public Sub PaintYScala(ByVal g As System.Drawing.Graphics)
        Dim i As Short
        Dim Text As String = ""
        Dim XPos As Single
        Dim YPos As Single
        Dim lIndex As Integer
        Dim fDiff As Double

        Dim iNextSave As Integer

        Try

            If (bRecorderDataShow = False) And bOnline Then
                For i = 0 To wMaxGraph - 1
                    If (sGraph(i).lNumber And Not sGraph(i).bCurveBlank) Then
                        If bRecorderAnimation Then
                            ' Recorder animation formats by graph index; the live path formats by
                            ' the curve's parameter index.
                            Text = GetRecorderParamFormat(i, sGraph(i).fMaxValue)
                        Else
                            Text = GetParamFormat(sGraph(i).lParIndex, sGraph(i).fMaxValue, False)
                        End If
                        YPos = sGraph(i).wScalaMaxPos
                        XPos = picScalaY.ClientRectangle.Width - 2 - TextWidth(Text, g)
                        Using oBrush As New SolidBrush(ColorFromOle(sGraph(i).lColor))
                            g.DrawString(Text, Me.Font, oBrush, XPos, YPos)
                        End Using

                        YPos = sGraph(i).wScalaMinPos
                        If bRecorderAnimation Then
                            Text = GetRecorderParamFormat(i, sGraph(i).fMinValue)
                        Else
                            Text = GetParamFormat(sGraph(i).lParIndex, sGraph(i).fMinValue, False)
                        End If
                        XPos = picScalaY.ClientRectangle.Width - 2 - TextWidth(Text, g)
                        Using oBrush As New SolidBrush(ColorFromOle(sGraph(i).lColor))
                            g.DrawString(Text, Me.Font, oBrush, XPos, YPos)
                        End Using

                        If bRecorderAnimation Then
                            Text = GetRecorderParamFormat(i, sGraph(i).fMinValue)
                        Else
                            Text = GetParamFormat(sGraph(i).lParIndex, sGraph(i).fMinValue, False)
                        End If
                        FlxParams(i + 1, 7) = ""

                    End If
                Next i
            End If
            If Not bPicZoomActive Then

                If bGrafikStart = False Then
                    ' Equals fXStart plus the mouse's share of wTimeBase. Example: fGraphXmax 500,
                    ' wTimeBase 10, mouse at 250, no scroll and no offset gives 5.000.
                    fDiff = fMouseOldX * wTimeBase / fGraphXmax - fGridDelta * fDeltaScroll + fPaintTimeOffset
                    ' In relative mode the stored fCaptureTime is subtracted; in absolute mode the
                    ' current time becomes that reference, so relative readings measure from the
                    ' last absolute position.
                    If bMessRelativ Then
                        fDiff = fDiff - fCaptureTime
                    Else
                        fCaptureTime = fDiff
                    End If
                    lblAktTime.Text = Format(fDiff, "0.000")

                    lIndex = ParamValueInCursorPos(fMouseOldX)
                    ' A negative index means no stored sample, and the readout is left as it was.
                    If lIndex < 0 Then Exit Sub
                    ' Buffer slots run from 0 to lMaxSavePoints; iNextSave is the slot after
                    ' lIndex, wrapping to 0 after the last slot.
                    If lIndex < sGraphOptionsT.lMaxSavePoints Then
                        iNextSave = lIndex + 1
                    Else
                        iNextSave = 0
                    End If
                    If sSavePos(lIndex).XTime <> "" Then
                        lblAktRealTime.Text = sSavePos(lIndex).XTime
                        lblAktRealTime.Visible = True
                    Else
                        lblAktRealTime.Text = ""
                        lblAktRealTime.Visible = False
                    End If
                    For i = 0 To wMaxGraph - 1
                        ' In current-value mode a curve is shown only when the next sample lies in
                        ' its recorded stretch. Without wrap (lAktSavePos >= lSavePosStart)
                        ' iNextSave must be at or after the start. With wrap it must be at or
                        ' after the start or at or before lAktSavePos. In VB, And binds tighter
                        ' than Or.
                        If (sGraph(i).lNumber And Not sGraph(i).bCurveBlank And (Not bGraphCrosshairCurrentValue _
                                    Or bGraphCrosshairCurrentValue And (lAktSavePos >= lSavePosStart(i) _
                                    And iNextSave >= lSavePosStart(i) Or lAktSavePos < lSavePosStart(i) _
                                    And (iNextSave >= lSavePosStart(i) Or iNextSave <= lAktSavePos)))) Then
                            If bGraphCrosshairCurrentValue Then
                                ' Linear interpolation between the sample and the next one using
                                ' the fraction fGlobalHandOver1. Example: values 2.0 and 4.0 with
                                ' fraction 0.25 give 2.5.
                                fDiff = (sSavePos(iNextSave).Y(i) - sSavePos(lIndex).Y(i)) * fGlobalHandOver1 + sSavePos(lIndex).Y(i)
                            Else
                                ' Without interpolation the mouse height is scaled into the
                                ' curve's range, measured up from the bottom. Example: min 0, max
                                ' 100, fGraphYmax 200, mouse y 50 gives 75.
                                fDiff = (sGraph(i).fGraphMax - sGraph(i).fGraphMin) * (fGraphYmax - fMouseOldY) / fGraphYmax + sGraph(i).fGraphMin
                            End If

                            ' Same reference scheme as for time, but kept per curve in fMessValue.
                            If bMessRelativ Then
                                fDiff = fDiff - sGraph(i).fMessValue
                            Else
                                sGraph(i).fMessValue = fDiff
                            End If
                            If (bRecorderDataShow = False) And bRecorderAnimation = False Then  ' Online
                                Text = GetParamFormat(sGraph(i).lParIndex, fDiff, False)
                            Else  ' Offline
                                Text = GetRecorderParamFormat(i, fDiff)
                            End If
                            FlxParams(i + 1, 7) = Text

                        Else
                            FlxParams(i + 1, 7) = ""
                        End If
                    Next i
                Else
                    ' While drawing is running there is no cursor readout, so the labels are
                    ' cleared.
                    lblAktTime.Text = ""
                    lblAktRealTime.Text = ""
                    lblAktRealTime.Visible = False

                End If
            Else
                If bZoomMouseMoveInit Then
                    ' Maps the mouse pixel linearly onto the zoom time window fZoomXStart to
                    ' fZoomXEnd.
                    fDiff = (fZoomXEnd - fZoomXStart) * fMouseOldX / fGraphZoomXmax + fZoomXStart
                    If bZoomMessRelativ Then
                        fDiff = fDiff - fCaptureTime
                    Else
                        fCaptureTime = fDiff
                    End If
                    lblAktTime.Text = Format(fDiff, "0.000")

                    lIndex = ParamValueInZoomCursorPos(fMouseOldX)
                    If lIndex < 0 Then Exit Sub
                    ' iNextSave is only needed for interpolation; otherwise it stays 0 and the
                    ' visibility test does not depend on it.
                    If bGraphCrosshairCurrentValue Then
                        If lIndex = sGraphOptionsT.lMaxSavePoints Then
                            iNextSave = 0
                        Else
                            iNextSave = lIndex + 1
                        End If
                    End If
                    If sSavePos(lIndex).XTime <> "" Then
                        lblAktRealTime.Text = sSavePos(lIndex).XTime
                        lblAktRealTime.Visible = True
                    Else
                        lblAktRealTime.Text = ""
                        lblAktRealTime.Visible = False
                    End If
                    For i = 0 To wMaxGraph - 1
                        If (sGraph(i).lNumber And Not sGraph(i).bCurveBlank And (Not bGraphCrosshairCurrentValue _
                                    Or bGraphCrosshairCurrentValue And (lAktSavePos >= lSavePosStart(i) _
                                    And iNextSave >= lSavePosStart(i) Or lAktSavePos < lSavePosStart(i) _
                                    And (iNextSave >= lSavePosStart(i) Or iNextSave <= lAktSavePos)))) Then
                            If bGraphCrosshairCurrentValue Then
                                fDiff = (sSavePos(iNextSave).Y(i) - sSavePos(lIndex).Y(i)) * fGlobalHandOver1 + sSavePos(lIndex).Y(i)
                            Else
                                ' The zoom view scales against the curve's own zoom range and the
                                ' zoom plot height.
                                fDiff = (sGraph(i).fZoomMax - sGraph(i).fZoomMin) * (fGraphZoomYmax - fMouseOldY) / fGraphZoomYmax + sGraph(i).fZoomMin
                            End If

                            If bZoomMessRelativ Then
                                fDiff = fDiff - sGraph(i).fMessValue
                            Else
                                sGraph(i).fMessValue = fDiff
                            End If
                            If Not bRecorderDataShow And Not bRecorderAnimation Then
                                Text = GetParamFormat(sGraph(i).lParIndex, fDiff, False)
                            Else
                                Text = GetRecorderParamFormat(i, fDiff)
                            End If
                            FlxParams(i + 1, 7) = Text
                        Else
                            FlxParams(i + 1, 7) = ""
                        End If
                    Next i

                Else
                    lblAktTime.Text = ""
                    lblAktRealTime.Text = ""
                    lblAktRealTime.Visible = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Toggles autoscale for the curve chosen when the menu opened and updates that row's icon and
    ''' flags.
    ''' </summary>
    Private Sub mnuAutoScal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoScal.Click
        If mnuAutoScal.Checked Then
            mnuAutoScal.Checked = False
            sGraph(CurveOptIndex).bAutoScale = False
        Else
            mnuAutoScal.Checked = True
            sGraph(CurveOptIndex).bAutoScale = True
        End If
        CheckCurveOpt(CurveOptIndex)
    End Sub

    ''' <summary>
    ''' Showing a hidden curve sets bGraphInit. Afterwards the Y scale is refreshed, the stored
    ''' graph is repainted when not drawing, and an open zoom and its crosshair are rebuilt.
    ''' </summary>
    Private Sub MnuCurveBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCurveBlank.Click
        If MnuCurveBlank.Checked Then
            MnuCurveBlank.Checked = False
            sGraph(CurveOptIndex).bCurveBlank = False
            bGraphInit = True
        Else
            MnuCurveBlank.Checked = True
            sGraph(CurveOptIndex).bCurveBlank = True
        End If

        CheckCurveOpt(CurveOptIndex)
        picScalaY.Refresh()
        If (bGrafikStart = False) Then
            PaintSavedGrafik()
        End If
        If (bPicZoomActive = True) Then
            Zoom()
            CrosshairInit()
        End If
    End Sub
    ''' <summary>
    ''' Unhides every slot and updates each row. The Y scale and stored graph are repainted only
    ''' when not drawing.
    ''' </summary>
    Private Sub MnuShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuShowAll.Click

        For i As Short = 0 To wMaxGraph - 1
            sGraph(i).bCurveBlank = False
            CheckCurveOpt(i)
        Next i
        bGraphInit = True
        If (bGrafikStart = False) Then
            picScalaY.Refresh()
            PaintSavedGrafik()
        End If
        If (bPicZoomActive = True) Then
            Zoom()
            CrosshairInit()
        End If
    End Sub
    ''' <summary>
    ''' The row style is named "New" plus the curve index and is created once, so later colour
    ''' changes reuse it and set only its ForeColor. The plot and zoom are then redrawn.
    ''' </summary>
    Private Sub MnuCurveColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCurveColor.Click

        Application.DoEvents()
        If (ChangeCurveColor(CurveOptIndex)) Then

            'Farbe verändert?
            If FlxParams.Styles("New" + CurveOptIndex.ToString()) Is Nothing Then
                FlxParams.Styles.Add("New" + CurveOptIndex.ToString())
            End If
            With FlxParams.Styles("New" + CurveOptIndex.ToString())
                .ForeColor = ColorFromOle(sGraph(CurveOptIndex).lColor)
                FlxParams.Rows(CurveOptIndex + 1).Style = FlxParams.Styles("New" + CurveOptIndex.ToString())
            End With

            'graph updaten
            PicGraphPaint()
            picGraph2.Refresh()
            If bPicZoomActive Then
                Zoom()
                CrosshairInit()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles highlighting for the chosen curve and repaints, as the other curve menu items do.
    ''' </summary>
    Private Sub mnuCurveHighLight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurveHighLight.Click
        If mnuCurveHighLight.Checked Then
            mnuCurveHighLight.Checked = False
            sGraph(CurveOptIndex).bCurveHighLight = False
        Else
            mnuCurveHighLight.Checked = True
            sGraph(CurveOptIndex).bCurveHighLight = True
        End If
        If (bGrafikStart = False) Then
            PaintSavedGrafik()
        End If

        If (bPicZoomActive = True) Then
            Zoom()
            CrosshairInit()
        End If
    End Sub

    ''' <summary>
    ''' Stores the clicked curve in CurveOptIndex, which every curve menu handler reads, so this
    ''' must run before the menu is used. It also matches the check marks to the curve's flags and
    ''' hides autoscale in the recorder view. Show All is enabled only if some curve is hidden, and
    ''' Hide All only if some curve is visible.
    ''' </summary>
    Private Sub MakeListCurveMenu(ByVal ibtnIndex As Integer)
        Try
            CurveOptIndex = ibtnIndex
            mnuAutoScal.Visible = Not bRecorderDataShow
            If (sGraph(CurveOptIndex).bAutoScale) Then
                mnuAutoScal.Checked = True
            Else
                mnuAutoScal.Checked = False
            End If
            If (sGraph(CurveOptIndex).bCurveHighLight) Then
                mnuCurveHighLight.Checked = True
            Else
                mnuCurveHighLight.Checked = False
            End If
            If (sGraph(CurveOptIndex).bCurveBlank) Then
                MnuCurveBlank.Checked = True
            Else
                MnuCurveBlank.Checked = False
            End If
            MnuShowAll.Enabled = False
            Dim i As Short
            For i = 0 To wMaxGraph - 1
                If sGraph(i).bCurveBlank Then
                    MnuShowAll.Enabled = True
                    Exit For
                End If
            Next i
            mnuHideAll.Enabled = False
            For i = 0 To wMaxGraph - 1
                If Not sGraph(i).bCurveBlank Then
                    mnuHideAll.Enabled = True
                    Exit For
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Prints the picture into a new C1PrintDocument and runs CopyToPicture on a background task;
    ''' the task is added to TaskList.
    ''' </summary>
    Private Sub Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Copy.Click

        Dim doc As C1PrintDocument = New C1PrintDocument
        Dim copyTask As Task = Task.Factory.StartNew(Sub()
                                                         doc.OriginAtMargins = False
                                                         DruckBildInDok(doc)
                                                         CopyToPicture()
                                                     End Sub)
        TaskList.Add(copyTask)
    End Sub
    Private Sub SaveRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveRec.Click
        SaveBildInRec()
    End Sub
    ''' <summary>
    ''' The option is stored at once, but the stored graph is repainted only when drawing is stopped
    ''' and the form is not initialising.
    ''' </summary>
    Private Sub EndLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndLine.CheckedChanged
        bWithoutEndLine = EndLine.Checked
        If bGrafikStart = False And bFormInit = False Then
            PaintSavedGrafik()
        End If
    End Sub
    ''' <summary>
    ''' Draws the drag rectangle in the cursor colour only while dragWindow is not empty, creating a
    ''' new pen for dragPen each time.
    ''' </summary>
    Private Sub DrawDragWindow(ByVal g As System.Drawing.Graphics)

        If dragWindow <> Rectangle.Empty Then
            dragPen = New Pen(ColorFromOle(lCursorColor), 1)
            g.DrawRectangle(dragPen, dragWindow)
        End If
    End Sub
    ''' <summary>
    ''' Places the second pair of one-pixel lines: the horizontal one at the bottom edge of the
    ''' active plot and the vertical one at its left edge. In the zoom view they are inset 6 px and
    ''' shortened by 10 px from the client size. BringToFront keeps them above the plot.
    ''' </summary>
    Public Sub CrossHairTrackOnoff(Optional ByVal bView As Boolean = True)
        Dim pic As Control
        If bPicZoomActive Then
            pic = picZoom
        Else
            pic = picGraph2
        End If
        If bView Then
            picHorizontalClick.Height = 1
            picHorizontalClick.Top = pic.Top + pic.Height
            picHorizontalClick.Width = IIf(bPicZoomActive, pic.ClientRectangle.Width - 10, pic.Width)
            picHorizontalClick.Left = IIf(bPicZoomActive, pic.Left + 6, pic.Left)
            picHorizontalClick.BackColor = ColorFromOle(lCursorColor)

            picVerticalClick.Width = 1
            picVerticalClick.Height = IIf(bPicZoomActive, pic.ClientRectangle.Height - 10, pic.Height)
            picVerticalClick.Top = IIf(bPicZoomActive, pic.Top + 6, pic.Top)
            picVerticalClick.Left = pic.Left
            picVerticalClick.BackColor = ColorFromOle(lCursorColor)
            picHorizontalClick.Visible = True
            picVerticalClick.Visible = True
            picVerticalClick.BringToFront()
            picHorizontalClick.BringToFront()
        Else
            picHorizontalClick.Visible = False
            picVerticalClick.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sizes the moving crosshair lines for the active plot. In the main view they are one pixel
    ''' longer than the client area; in the zoom view they are inset 6 px and shortened by 10 px, as
    ''' in CrossHairTrackOnoff.
    ''' </summary>
    Private Sub CrosshairInit()
        Dim pic As Control
        If bPicZoomActive Then
            pic = picZoom
        Else
            pic = picGraph2
        End If

        picHorizontalHair.Height = 1
        picHorizontalHair.Top = pic.Height
        picHorizontalHair.Width = IIf(bPicZoomActive, pic.ClientRectangle.Width - 10, pic.ClientRectangle.Width + 1)
        picHorizontalHair.Left = IIf(bPicZoomActive, pic.Left + 6, pic.Left)
        picHorizontalHair.BackColor = ColorFromOle(lCursorColor)

        picVerticalHair.Width = 1
        picVerticalHair.Height = IIf(bPicZoomActive, pic.ClientRectangle.Height - 10, pic.ClientRectangle.Height + 1)
        picVerticalHair.Top = IIf(bPicZoomActive, pic.Top + 6, pic.Top)
        picVerticalHair.Left = pic.Left
        picVerticalHair.BackColor = ColorFromOle(lCursorColor)
        picVerticalHair.BringToFront()
        picHorizontalHair.BringToFront()

    End Sub

    Private Sub CrosshairOnOff(ByVal bMouseOnoff As Boolean)

        picHorizontalHair.Visible = False
        picVerticalHair.Visible = False
        If bMouseOnoff Then
            picHorizontalHair.Visible = True
            picVerticalHair.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clicks that land on a hair line are turned into coordinates of the plot below and passed to
    ''' its MouseDown handler, with zoom coordinates shifted by 5 px. Example: vertical hair at Left
    ''' 120, picGraph2.Left 20, click at X 0 gives PosX 100.
    ''' </summary>
    Private Sub picHair_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picHorizontalHair.MouseDown, picVerticalHair.MouseDown
        Dim PosX As Integer
        Dim PosY As Integer

        Dim pic As PictureBox
        pic = CType(sender, PictureBox)
        If pic Is picHorizontalHair Then
            PosX = e.X - IIf(Not bPicZoomActive, 0, -5)
            PosY = picHorizontalHair.Top - IIf(Not bPicZoomActive, picGraph2.Top, picZoom.Top) + e.Y
        Else
            PosX = picVerticalHair.Left - IIf(Not bPicZoomActive, picGraph2.Left, picZoom.Left - 5) + e.X
            PosY = e.Y - IIf(Not bPicZoomActive, 0, -5)
        End If
        ' A double-click in the zoom view goes to the zoom's double-click handler and is not
        ' passed on as a mouse-down.
        If e.Clicks = 2 Then
            If bPicZoomActive Then
                picZoom_DoubleClick(picZoom, New System.EventArgs())
                Exit Sub
            End If
        End If

        If Not bPicZoomActive Then
            ' The plot is focused before the event is passed on, so keyboard input after the click
            ' goes to the plot.
            If Not picGraph2.Focused Then
                picGraph2.Focus()
            End If
            picGraph2_MouseDown(picGraph2, New MouseEventArgs(e.Button, e.Clicks, PosX, PosY, e.Delta))
        Else
            If Not picZoom.Focused Then
                picZoom.Focus()
            End If
            picZoom_MouseDown(picZoom, New MouseEventArgs(e.Button, e.Clicks, PosX, PosY, e.Delta))
        End If
    End Sub

End Class
