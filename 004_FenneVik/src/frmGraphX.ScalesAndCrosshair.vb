' Draws the min/max labels of the Y scale, fills the cursor-value column of the parameter grid,
' and passes mouse events from the thin crosshair picture boxes on to the graph or zoom area. It
' also lays out the crosshair and click-marker lines and sets up the two C1FlexGrid parameter
' tables. bPicZoomActive picks picZoom or picGraph as the reference for all crosshair coordinates
' and layout. Row index+1 of FlxParams belongs to curve index, and column 7 of that row holds its
' cursor readout. Each computed readout is kept in the curve's fMessValue, so relative mode can
' subtract that stored value from later readings.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Runs only after the form is loaded. The first pass draws the scale labels, and the second
    ''' computes the per-curve readouts that appear in FlxParams column 7.
    ''' </summary>
    Public Sub PaintYScala(ByVal gpicScalaY As Graphics)

        Dim sText As String = ""
        Dim index As Short
        If bFormIsLoaded Then
            ' Scale labels are drawn only while online and when recorder data is not being shown.
            If Not bRecorderDataShow And Kommunikation.bOnline Then
                Dim wMaxGraph_1 As Short = wMaxGraph - 1
                For index = 0 To wMaxGraph_1
                    With sGraph(index)
                        ' For a numeric field, comparing with Nothing compares with zero, so
                        ' curves whose lNumber is 0 are skipped. And does not short-circuit, so
                        ' both sides are always evaluated.
                        If .lNumber <> Nothing And (Not .bCurveBlank) Then
                            ' During recorder animation the value is formatted through the
                            ' recorder's per-index format instead of the parameter table.
                            If Definitionen.bRecorderAnimation Then
                                sText = GetRecorderParamFormat(index, .fMaxValue)
                            Else
                                sText = Params.GetParamFormat(sGraph(index).lParIndex, sGraph(index).fMaxValue, False)
                            End If
                            Dim FontStart As Double = .wScalaMaxPos
                            ' Despite its name, this is the X position that right-aligns the label
                            ' with a 2-pixel margin. For example, a client width of 60 and a text
                            ' width of 30 give x = 28.
                            Dim FontWidth As Double = picScalaY.ClientRectangle.Width - 2 - TextWidth(sText, gpicScalaY)
                            ' One brush in the curve's colour serves both the max label and the
                            ' min label, and it is disposed after both are drawn.
                            Using br As New SolidBrush(ColorFromOle(sGraph(index).lColor))
                            gpicScalaY.DrawString(sText, Font, br, CSng(FontWidth), CSng(FontStart))
                            FontStart = .wScalaMinPos
                            If Definitionen.bRecorderAnimation Then
                                sText = GetRecorderParamFormat(index, .fMinValue)
                            Else
                                sText = Params.GetParamFormat(sGraph(index).lParIndex, sGraph(index).fMinValue, False)
                            End If
                            gpicScalaY.DrawString(sText, Font, br, CSng(FontWidth), CSng(FontStart))
                            End Using

                            If Definitionen.bRecorderAnimation Then
                                sText = GetRecorderParamFormat(index, .fMinValue)
                            Else
                                sText = Params.GetParamFormat(sGraph(index).lParIndex, sGraph(index).fMinValue, False)
                            End If
                            ' Row index+1 is used because row 0 of FlxParams is the fixed header.
                            ' Clearing column 7 here empties the readout for each drawn curve
                            ' before the cursor pass below.
                            FlxParams(index + 1, 7) = ""
                        End If
                    End With
                Next
            End If

            Dim Value As Double
            ' Unzoomed readouts use each curve's full graph range, while zoomed readouts use the
            ' zoom window.
            If Not bPicZoomActive Then
                If Not bGrafikStart Then
                    index = 0
                    ' Curve 0 supplies the X readout, taken from the horizontal mouse position by
                    ' linear interpolation. Unlike the loop below, it is not checked for
                    ' bCurveBlank. For example, with fGraphMin 0, fGraphMax 100, fGraphXmax 500
                    ' and fMouseOldX 125, the readout is 25.
                    With sGraph(0)
                        If .lNumber <> Nothing Then
                            Value = (.fGraphMax - .fGraphMin) * fMouseOldX / fGraphXmax + .fGraphMin
                            ' In relative mode the stored reference is subtracted. Otherwise the
                            ' new absolute value becomes the reference, so the last absolute
                            ' reading is the baseline when relative mode is switched on.
                            If bMessRelativ Then
                                Value -= .fMessValue
                            Else
                                .fMessValue = Value
                            End If
                            If Not bRecorderDataShow Then
                                sText = Params.GetParamFormat(.lParIndex, Value, False)
                            Else
                                sText = GetRecorderParamFormat(index, Value)
                            End If
                            FlxParams(index + 1, 7) = sText
                        End If
                    End With
                    Dim wMaxGraph_1 As Short = wMaxGraph - 1
                    For index = 1 To wMaxGraph_1
                        With sGraph(index)
                            If .lNumber <> Nothing And (Not .bCurveBlank) Then
                                ' The Y fraction is inverted because pixel Y grows downward. With
                                ' fGraphYmax 400, fMouseOldY 100, fGraphMin -10 and fGraphMax 10,
                                ' the fraction is 0.75 and the value is 5.
                                Value = (.fGraphMax - .fGraphMin) * (fGraphYmax - fMouseOldY) / fGraphYmax + .fGraphMin
                                If bMessRelativ Then
                                    Value -= .fMessValue
                                Else
                                    .fMessValue = Value
                                End If
                                If Not bRecorderDataShow Then
                                    sText = Params.GetParamFormat(.lParIndex, Value, False)
                                Else
                                    sText = GetRecorderParamFormat(index, Value)
                                End If
                                FlxParams(index + 1, 7) = sText
                            Else
                                ' Blanked curves and curves with a zero number get an empty
                                ' readout cell.
                                FlxParams(index + 1, 7) = ""
                            End If
                        End With
                    Next
                End If
            Else
                ' Zoom readouts are computed only once the zoom mouse tracking has been
                ' initialised.
                If bZoomMouseMoveInit Then
                    index = 0
                    With sGraph(0)
                        If .lNumber <> Nothing Then
                            ' The X readout in zoom mode uses the shared fZoomXStart..fZoomXEnd
                            ' window rather than a per-curve range.
                            Value = (fZoomXEnd - fZoomXStart) * fMouseOldX / fGraphZoomXmax + fZoomXStart
                            If bZoomMessRelativ Then
                                Value -= .fMessValue
                            Else
                                .fMessValue = Value
                            End If
                            If Not bRecorderDataShow Then
                                sText = Params.GetParamFormat(.lParIndex, Value, False)
                            Else
                                sText = GetRecorderParamFormat(index, Value)
                            End If
                            FlxParams(index + 1, 7) = sText
                        End If
                    End With

                    Dim wMaxGraph_1 As Short = wMaxGraph - 1
                    For index = 1 To wMaxGraph_1
                        With sGraph(index)
                            If .lNumber <> Nothing And (Not .bCurveBlank) Then
                                ' Each curve's Y readout uses its own fZoomMin..fZoomMax range,
                                ' scaled against the zoom area's height.
                                Value = (.fZoomMax - .fZoomMin) * (fGraphZoomYmax - fMouseOldY) / fGraphZoomYmax + .fZoomMin
                                If bZoomMessRelativ Then
                                    Value -= .fMessValue
                                Else
                                    .fMessValue = Value
                                End If
                                If Not bRecorderDataShow Then
                                    sText = Params.GetParamFormat(.lParIndex, Value, False)
                                Else
                                    sText = GetRecorderParamFormat(index, Value)
                                End If
                                FlxParams(index + 1, 7) = sText
                            Else
                                FlxParams(index + 1, 7) = ""
                            End If
                        End With
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the paint event's Graphics to PaintXScala, so the X scale is redrawn on every
    ''' repaint.
    ''' </summary>
    Private Sub picScalaX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picScalaX.Paint
        Dim gpicScalaX As System.Drawing.Graphics
        gpicScalaX = e.Graphics
        PaintXScala(gpicScalaX)
    End Sub

    ''' <summary>
    ''' Records which curve the context menu acts on and sets the blank and highlight check marks
    ''' from that curve's flags. Show All is enabled only when at least one curve is blanked.
    ''' </summary>
    Private Sub MakeListCurveMenu(ByVal ibtnIndex As Short)
        Try
            CurveOptIndex = ibtnIndex
            If sGraph(CurveOptIndex).bCurveBlank Then
                MnuCurveBlank.Checked = True
            Else
                MnuCurveBlank.Checked = False
            End If
            If sGraph(CurveOptIndex).bCurveHighLight Then
                mnuCurveHighLight.Checked = True
            Else
                mnuCurveHighLight.Checked = False
            End If
            MnuShowAll.Enabled = False

            ' The scan stops at the first blanked curve, because one such curve is enough to
            ' enable Show All.
            For I As Short = 0 To wMaxGraph - 1
                If sGraph(I).bCurveBlank Then
                    MnuShowAll.Enabled = True
                    Exit For
                End If
            Next

        Catch exp As Exception
            MessageBox.Show(exp.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the chart from the current graph and renders the report with default printer
    ''' settings, then hides the Copy control. A wait cursor is shown while this runs.
    ''' </summary>
    Private Sub Copy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Copy.Click
        Dim c1printDocument1 As New C1.C1Preview.C1PrintDocument
        Cursor.Current = Cursors.WaitCursor
        GrafIntoC1Chart()
        RenderReport(New PrinterSettings, c1printDocument1, True)
        Copy.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The 1-pixel hair lines lie over the graph and catch mouse events, so each event is turned
    ''' into picGraph or picZoom coordinates and passed on. For the horizontal line, Y is the line's
    ''' top minus the target's top plus e.Y. For example, Top 150, picGraph.Top 40 and e.Y 0 give Y
    ''' = 110. In zoom mode X is shifted by +5.
    ''' </summary>
    Private Sub picHair_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picVerticalHair.MouseDown, picHorizontalHair.MouseDown
        Dim X As Integer
        Dim Y As Integer
        Dim mySender As System.Windows.Forms.PictureBox
        mySender = CType(sender, System.Windows.Forms.PictureBox)
        If mySender Is picHorizontalHair Then
            X = e.X - CInt(IIf((Not bPicZoomActive), 0, -5))
            Y = picHorizontalHair.Top - IIf(Not bPicZoomActive, picGraph.Top, picZoom.Top) + e.Y
        Else
            X = picVerticalHair.Left - IIf(Not bPicZoomActive, picGraph.Left, picZoom.Left - 5) + e.X
            Y = e.Y - CInt(IIf((Not bPicZoomActive), 0, -5))
        End If
        ' In zoom mode a double click is handled as a zoom double click and is not passed on as a
        ' mouse-down.
        If e.Clicks = 2 Then
            If bPicZoomActive Then
                picZoom_DoubleClick(picZoom, New EventArgs())
                Exit Sub
            End If
        End If

        If Not bPicZoomActive Then
            ' Focus is moved to the target, so picGraph's GotFocus handler keeps bGraphGotFocus up
            ' to date.
            If Not picGraph.Focused Then
                picGraph.Focus()
            End If
            picGraph_MouseDown(picGraph, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        Else
            If Not picZoom.Focused Then
                picZoom.Focus()
            End If
            picZoom_MouseDown(picZoom, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        End If
    End Sub
    ''' <summary>
    ''' Uses the same coordinate mapping as the MouseDown and MouseUp handlers. All three must be
    ''' kept in step, or the cursor and click positions will drift apart.
    ''' </summary>
    Private Sub picHair_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picVerticalHair.MouseMove, picHorizontalHair.MouseMove
        Dim X As Integer
        Dim Y As Integer
        Dim mySender As System.Windows.Forms.PictureBox
        mySender = CType(sender, System.Windows.Forms.PictureBox)
        If mySender Is picHorizontalHair Then
            X = e.X - CInt(IIf((Not bPicZoomActive), 0, -5))
            Y = picHorizontalHair.Top - IIf(Not bPicZoomActive, picGraph.Top, picZoom.Top) + e.Y
        Else
            X = picVerticalHair.Left - IIf((Not bPicZoomActive), picGraph.Left, picZoom.Left - 5) + e.X
            Y = e.Y - CInt(IIf((Not bPicZoomActive), 0, -5))
        End If
        If (Not bPicZoomActive) Then
            picGraph_MouseMove(picGraph, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        Else
            picZoom_MouseMove(picZoom, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        End If
    End Sub

    ''' <summary>
    ''' Maps the release point the same way as MouseDown before passing it to the active area's
    ''' MouseUp handler.
    ''' </summary>
    Private Sub picHair_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picVerticalHair.MouseUp, picHorizontalHair.MouseUp
        Dim X As Integer
        Dim Y As Integer
        Dim mySender As System.Windows.Forms.PictureBox
        mySender = CType(sender, System.Windows.Forms.PictureBox)
        If mySender Is picHorizontalHair Then
            X = e.X - CInt(IIf((Not bPicZoomActive), 0, -5))
            Y = picHorizontalHair.Top - IIf((Not bPicZoomActive), picGraph.Top, picZoom.Top) + e.Y
        Else
            X = picVerticalHair.Left - IIf((Not bPicZoomActive), picGraph.Left, picZoom.Left - 5) + e.X
            Y = e.Y - CInt(IIf((Not bPicZoomActive), 0, -5))
        End If
        If (Not bPicZoomActive) Then
            picGraph_MouseUp(picGraph, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        Else
            picZoom_MouseUp(picZoom, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, X, Y, e.Delta))
        End If
    End Sub

    ''' <summary>
    ''' Sizes the two 1-pixel crosshair lines to the active area and gives them the cursor colour.
    ''' The horizontal line's Top is set to the area's height and the vertical line is placed at the
    ''' area's left edge. In zoom mode the lines are inset by 6 pixels and shortened by 10.
    ''' </summary>
    Private Sub CrosshairInit()
        Dim o As Control
        If bPicZoomActive Then
            o = picZoom
        Else
            o = picGraph
        End If
        picHorizontalHair.Height = 1
        picHorizontalHair.Top = o.Height
        picHorizontalHair.Width = CInt(IIf(bPicZoomActive, o.ClientRectangle.Width - 10, o.ClientRectangle.Width + 1))
        picHorizontalHair.Left = CInt(IIf(bPicZoomActive, o.Left + 6, o.Left))
        picHorizontalHair.BackColor = ColorFromOle(lCursorColor)
        picVerticalHair.Width = 1
        picVerticalHair.Height = CInt(IIf(bPicZoomActive, o.ClientRectangle.Height - 10, o.ClientRectangle.Height + 1))
        picVerticalHair.Top = CInt(IIf(bPicZoomActive, o.Top + 6, o.Top))
        picVerticalHair.Left = o.Left
        picVerticalHair.BackColor = ColorFromOle(lCursorColor)
        ' Brought to front so the lines are drawn above the graph or zoom picture.
        picVerticalHair.BringToFront()
        picHorizontalHair.BringToFront()
    End Sub

    ''' <summary>
    ''' Both lines are hidden first and shown again only when bMouseOnoff is true.
    ''' </summary>
    Private Sub CrosshairOnOff(ByVal bMouseOnoff As Boolean)
        picHorizontalHair.Visible = False
        picVerticalHair.Visible = False
        If bMouseOnoff Then
            picHorizontalHair.Visible = True
            picVerticalHair.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides a second, separate pair of lines that mark a clicked position, using the same
    ''' zoom insets as the crosshair. The horizontal marker starts at the bottom edge of the active
    ''' area.
    ''' </summary>
    Public Sub CrossHairTrackOnoff(Optional ByVal bView As Boolean = True)

        Dim o As Control
        If bPicZoomActive Then
            o = picZoom
        Else
            o = picGraph
        End If
        If bView Then
            picHorizontalClick.Height = 1
            picHorizontalClick.Top = o.Top + o.Height
            picHorizontalClick.Width = CInt(IIf(bPicZoomActive, o.ClientRectangle.Width - 10, o.Width))
            picHorizontalClick.Left = CInt(IIf(bPicZoomActive, o.Left + 6, o.Left))
            picHorizontalClick.BackColor = ColorFromOle(lCursorColor)
            picVerticalClick.Width = 1
            picVerticalClick.Height = CInt(IIf(bPicZoomActive, o.ClientRectangle.Height - 10, o.Height))
            picVerticalClick.Top = CInt(IIf(bPicZoomActive, o.Top + 6, o.Top))
            picVerticalClick.Left = o.Left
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
    ''' bGraphGotFocus records whether picGraph currently holds keyboard focus.
    ''' </summary>
    Private Sub picGraph_LostFocus(sender As Object, e As EventArgs) Handles picGraph.LostFocus
        bGraphGotFocus = False
    End Sub

    Private Sub picGraph_GotFocus(sender As Object, e As EventArgs) Handles picGraph.GotFocus
        bGraphGotFocus = True
    End Sub

    ''' <summary>
    ''' Sets up both parameter grids with fixed, non-editable, non-resizable string columns. Each
    ''' grid's width is set to the sum of its column widths.
    ''' </summary>
    Private Sub InitFlexGrid()
        Dim iSize As Integer = 0
        Try
            With FlxParams
                .BeginUpdate()
                ' FlxParams has 8 columns. Column 0 is the fixed pop-up options column, and column
                ' 7 (Value_Y) receives the readouts written by PaintYScala.
                .Cols.Count = 8
                .Cols.Fixed = 1
                .Rows.Fixed = 1
                .ScrollBars = System.Windows.Forms.ScrollBars.None
                .ShowSortPosition = ShowSortPositionEnum.None
                .ShowButtons = ShowButtonsEnum.Always
                .Cols(0).Name = "btnPopUpOptions"
                .Cols(1).Name = "Number"
                .Cols(2).Name = "Name"
                .Cols(3).Name = "Min"
                .Cols(4).Name = "Max"
                .Cols(5).Name = "Value"
                .Cols(6).Name = "Unit"
                .Cols(7).Name = "Value_Y"
                .Cols(0).Width = 30
                .Cols(1).Width = 55
                .Cols(2).Width = 140
                .Cols(3).Width = 85
                .Cols(4).Width = 85
                .Cols(5).Width = 57
                .Cols(6).Width = 80
                .Cols(7).Width = 85
                ' The "..." combo list gives each cell in column 0 an ellipsis button, which
                ' ShowButtons.Always keeps visible.
                .Cols(0).ComboList = "..."
                .Cols(0).ImageAlign = ImageAlignEnum.CenterCenter
                .BorderStyle = 1
                For Each Spalte As C1.Win.C1FlexGrid.Column In .Cols
                    iSize += Spalte.Width
                    Spalte.AllowEditing = False
                    Spalte.AllowDragging = False
                    Spalte.AllowResizing = False
                    Spalte.AllowSorting = False
                    Spalte.DataType = GetType(String)
                    Select Case Spalte.Index
                        Case 1, 2 : Spalte.TextAlign = TextAlignEnum.LeftCenter
                        Case 6, 5, 7 : Spalte.TextAlign = TextAlignEnum.CenterCenter
                        Case Else : Spalte.TextAlign = TextAlignEnum.RightCenter
                    End Select
                Next
                ' The widths 30+55+140+85+85+57+80+85 add up to 617, so the grid is exactly as
                ' wide as its columns and needs no scroll bars.
                .Size = New System.Drawing.Size(iSize, .Height)
                ' This is set after the loop because the loop makes every column a non-editable
                ' string column. Only the Number column becomes an editable unsigned integer.
                .Cols(1).DataType = GetType(UInteger)
                .Cols(1).AllowEditing = True
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .UseCompatibleTextRendering = False
                .EndUpdate()
                .Refresh()
            End With
            'Zweites Feld
            With FlxParams2
                ' FlxParams2 has 4 columns and no fixed column, so its Number column is column 0.
                .BeginUpdate()
                .Cols.Count = 4
                .Cols.Fixed = 0
                .Rows.Fixed = 1
                .ScrollBars = ScrollBars.None
                .ShowSortPosition = ShowSortPositionEnum.None
                .ShowButtons = ShowButtonsEnum.Always
                .Cols(0).Name = "Number"
                .Cols(1).Name = "Name"
                .Cols(2).Name = "Value"
                .Cols(3).Name = "Unit"
                .Cols(0).Width = 50
                .Cols(1).Width = 140
                .Cols(2).Width = 80
                .Cols(3).Width = 80
                .BorderStyle = 1
                ' The width total is reset so the second grid is sized only from its own columns,
                ' 50+140+80+80 = 350.
                iSize = 0
                For Each Spalte As C1.Win.C1FlexGrid.Column In .Cols
                    iSize += Spalte.Width
                    Spalte.AllowEditing = False
                    Spalte.AllowDragging = False
                    Spalte.AllowResizing = False
                    Spalte.AllowSorting = False
                    Spalte.DataType = GetType(String)
                    Select Case Spalte.Index
                        Case 0, 1 : Spalte.TextAlign = TextAlignEnum.LeftCenter
                        Case 3, 2 : Spalte.TextAlign = TextAlignEnum.CenterCenter
                        Case Else : Spalte.TextAlign = TextAlignEnum.RightCenter
                    End Select
                Next
                .Size = New System.Drawing.Size(iSize, .Height)
                ' As with the first grid, the Number column's type and editing are changed after
                ' the loop so the loop's settings do not override them.
                .Cols(0).DataType = GetType(UInteger)
                .Cols(0).AllowEditing = True
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .UseCompatibleTextRendering = False
                .EndUpdate()
                .Refresh()
            End With
        Catch exp As Exception
            ' Any failure during setup is reported in a message box instead of being thrown
            ' further.
            MessageBox.Show(exp.ToString)
        End Try
    End Sub
End Class
