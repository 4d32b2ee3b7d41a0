' Lays out and draws the form's status area. ResizeForm sizes grid fonts, cells and frames from
' how much the form has grown, then calls PaintTheseus last. The tab Selecting handler moves
' shared frames between tab pages and sizer cells, then re-runs that layout. ShowGovTime reads a
' real-time clock and passes time and date text to SetGovTime, which shows one or two panels. The
' other handlers open an instrument's range from gauge clicks, split the CAN buttons, store chart
' pixel positions in gridOptions, and draw LED rows in the colour-status grid.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Gauge
Imports C1.Win.C1Chart
Imports C1.Win.C1Sizer

Partial Friend Class frmTheseus
    Inherits System.Windows.Forms.Form

    Private Sub ResizeForm()
        Dim wFontWidth As Integer
        Dim FontStyles As FontStyle

        ' Extra height above the minimum size. At minimum size it is 0, so every size below falls
        ' back to its base value (50, 48, 20 and so on).
        Dim deltaY = Height - MinimumSize.Height


        '==Schriftart gemäss Breite des Fensters bewerten und vergrössern
        fFontSize = Fix((9 * Width) / 640)

        '--- Matrix Grösse verändern
        With flxGrdGenStatus
            ' Assigning the Double result to an Integer rounds it. For example, deltaY 200 over 8
            ' columns gives 25, so each cell below becomes 75 px. The fixed indices assume at
            ' least 8 columns and 4 rows.
            wFontWidth = deltaY / .Cols.Count
            .Cols(0).Width = 50 + wFontWidth
            .Cols(1).Width = 50 + wFontWidth
            .Cols(2).Width = 50 + wFontWidth
            .Cols(3).Width = 50 + wFontWidth
            .Cols(4).Width = 50 + wFontWidth
            .Cols(5).Width = 50 + wFontWidth
            .Cols(6).Width = 50 + wFontWidth
            .Cols(7).Width = 50 + wFontWidth
            .Rows(0).Height = 50 + wFontWidth
            .Rows(1).Height = 50 + wFontWidth
            .Rows(2).Height = 50 + wFontWidth
            .Rows(3).Height = 50 + wFontWidth
            FontStyles = GetFontStyle(True, sFont.bItalic, False, False)
            .Font = New System.Drawing.Font(sDesktopFont.sName, CSng(fFontSize + 11), FontStyles, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
            ' Column 0 and row 0 stand for all cells. This matches the uniform sizes set above
            ' only when the grid has exactly those 8 columns and 4 rows.
            .Size = New Drawing.Size(.Cols.Count * .Cols(0).Width, .Rows.Count * .Rows(0).Height)
        End With
        ' The frame wraps the grid with the same margin on the right as on the left and 2 px below
        ' it.
        fraGenStatus.Size = New Drawing.Size(flxGrdGenStatus.Width + 2 * flxGrdGenStatus.Location.X, flxGrdGenStatus.Location.Y + flxGrdGenStatus.Height + 2)
        ' The plant-count frame sits to the right of the general-status frame, with a gap equal to
        ' that frame's left margin. The colour-code frames line up under it.
        fraPlantCount.Left = fraGenStatus.Width + 2 * fraGenStatus.Left
        fraColorCode(0).Left = fraPlantCount.Left
        fraColorCode(1).Left = fraPlantCount.Left

        ' fraDisplay is pinned to the bottom of the client area. The tab control fills the space
        ' above it, 2 px short, and is wide enough to reach the plant-count frame's right edge
        ' plus one window border.
        fraDisplay.Top = Me.ClientSize.Height - fraDisplay.Height
        tabTheseuState.Size = New Drawing.Size(fraPlantCount.Left + fraPlantCount.Width + Windows.Forms.SystemInformation.FrameBorderSize.Width, fraDisplay.Top - 2)

        '------- Status
        With FlxGrdState
            ' For example, deltaY 240 gives 40, so the font is Fix(9 + 2) = 11 and the widths are
            ' 88, 190 and 115. Columns 0 and 4 keep their widths.
            wFontWidth = deltaY / 6
            FontStyles = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
            fFontSize = Fix(9 + wFontWidth / 20)
            FlxGrdState.Font = New System.Drawing.Font(sDesktopFont.sName, CSng(fFontSize), FontStyles, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
            FontStyles = GetFontStyle(True, sFont.bItalic, False, False)

            .Cols(1).WidthDisplay = 48 + wFontWidth
            .Cols(2).WidthDisplay = 150 + wFontWidth
            .Cols(3).WidthDisplay = 75 + wFontWidth

            .Cols(5).WidthDisplay = 48 + wFontWidth
            .Cols(6).WidthDisplay = 150 + wFontWidth
            .Cols(7).WidthDisplay = 75 + wFontWidth

            ' Row heights grow more slowly (deltaY/14). Rows 0, 3 and 14 are left unchanged.
            wFontWidth = deltaY / 14

            .Rows(1).HeightDisplay = 20 + wFontWidth
            .Rows(2).HeightDisplay = 20 + wFontWidth

            .Rows(4).HeightDisplay = 20 + wFontWidth
            .Rows(5).HeightDisplay = 20 + wFontWidth
            .Rows(6).HeightDisplay = 20 + wFontWidth
            .Rows(7).HeightDisplay = 20 + wFontWidth
            .Rows(8).HeightDisplay = 20 + wFontWidth
            .Rows(9).HeightDisplay = 20 + wFontWidth
            .Rows(10).HeightDisplay = 20 + wFontWidth
            .Rows(11).HeightDisplay = 20 + wFontWidth
            .Rows(12).HeightDisplay = 20 + wFontWidth
            .Rows(13).HeightDisplay = 20 + wFontWidth

            .Rows(15).HeightDisplay = 20 + wFontWidth
            .Rows(16).HeightDisplay = 20 + wFontWidth
        End With

        '=================== Farbstatus
        With FlxGrdStatus_State
            ' Spreads a third of deltaY, less one border per row, over the rows. For example,
            ' deltaY 240, 4 rows and border 1 give (80 - 4)/4 = 19, so each row is 39 px. The four
            ' rows set here are the ones the owner-draw handler paints.
            wFontWidth = CInt(((deltaY / 3) - .Rows.Count * .Styles.Normal.Border.Width) / .Rows.Count)
            FontStyles = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
            ' Reuses the height-based fFontSize computed for the status grid above.
            .Font = New System.Drawing.Font(sDesktopFont.sName, CSng(fFontSize), FontStyles, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
            .Rows(0).HeightDisplay = 20 + wFontWidth
            .Rows(1).HeightDisplay = 20 + wFontWidth
            .Rows(2).HeightDisplay = 20 + wFontWidth
            .Rows(3).HeightDisplay = 20 + wFontWidth
        End With
        C1Sizer3.Height = fraLegendeShare.Top - C1Sizer3.Top
        ' Runs last, so it sees the final sizes.
        PaintTheseus()
    End Sub

    ''' <summary>
    ''' With a date, both panels show and panel 0 takes panel 1's height. Without one, panel 1 hides
    ''' and panel 0 doubles to fill its space. For example, if panel 1 is 20 px, panel 0 becomes 40
    ''' px. The Visible checks change heights only on a switch, so repeated calls do not keep
    ''' doubling.
    ''' </summary>
    Private Sub SetGovTime(ByVal sTime As String, Optional ByVal sDate As String = "", Optional ByVal sToolTip As String = "")

        If sDate <> "" Then
            If Not panGovTime(1).Visible Then
                panGovTime(0).Height = panGovTime(1).Height
                panGovTime(1).Visible = True
            End If
            panGovTime(1).Caption = sDate
            Me.sTooltip.SetToolTip(panGovTime(1), sToolTip)
        Else
            If panGovTime(1).Visible Then
                panGovTime(0).Height = panGovTime(1).Height * 2
                panGovTime(1).Visible = False
            End If
        End If
        panGovTime(0).Caption = sTime
        Me.sTooltip.SetToolTip(panGovTime(0), sToolTip)
    End Sub

    Public Sub ShowGovTime()
        Try
            ' The clock is read only on hardware type 4002 with an on-board RTC. Every other path
            ' shows text 1010 with no date, which collapses the display to one panel.
            If sVersion.lHardwareTyp = 4002 Then '----- Theseus HMI
                If sTheseusNumber.bRTCOnBoard Then
                    ' A nonzero result from GetRTC counts as success, and sRTC is read afterwards.
                    ' Only wRTCType 0 is formatted; any other type leaves the panels as they were.
                    If GetRTC(True) <> 0 Then
                        Select Case wRTCType
                            Case 0
                                ' fTime and fDate are OLE Automation date values. They are
                                ' formatted with the current culture's long-time and short-date
                                ' patterns.
                                SetGovTime(DateTime.FromOADate(sRTC.fTime).ToLongTimeString, DateTime.FromOADate(sRTC.fDate).ToShortDateString, sLanguage(995))
                        End Select
                    Else
                        SetGovTime(sLanguage(1010))
                    End If
                Else
                    SetGovTime(sLanguage(1010))
                End If
            Else
                SetGovTime(sLanguage(1010))
            End If
        Catch ex As Exception
            ' Any exception is shown in a message box instead of being raised to the caller.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting fires before the page changes, so the frames are moved before the new page is
    ''' shown.
    ''' </summary>
    Private Sub tabTheseuState_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabTheseuState.Selecting
        If bOnline Then
            bMakeSet = True
        End If
        ' One set of status frames is shared by both communication pages. It is reparented onto
        ' whichever of pages 3 and 4 is being opened.
        If e.TabPage.Name = "Communication" Then
            fraGenStatus.Parent = tabTheseuState.TabPages(3)
            fraPlantCount.Parent = tabTheseuState.TabPages(3)
            fraColorCode(0).Parent = tabTheseuState.TabPages(3)
            fraColorCode(1).Parent = tabTheseuState.TabPages(3)
        ElseIf e.TabPage.Name = "CommunicationSet2" Then
            fraGenStatus.Parent = tabTheseuState.TabPages(4)
            fraPlantCount.Parent = tabTheseuState.TabPages(4)
            fraColorCode(0).Parent = tabTheseuState.TabPages(4)
            fraColorCode(1).Parent = tabTheseuState.TabPages(4)
        End If
        ' Instrument frame 6 and the state frame move into the sizer of tab 0 or tab 1, at cells
        ' (0,0) and (1,2). Any other tab exits without re-running ResizeForm.
        If e.TabPageIndex = 0 Then
            fraInstrument(6).Parent = Me.C1Sizer1
            fraState.Parent = C1Sizer1
            fraInstrument(6).Bounds = GetCellRectangle(0, 0, True)
            fraState.Bounds = GetCellRectangle(1, 2, True)
        ElseIf e.TabPageIndex = 1 Then
            fraInstrument(6).Parent = Me.C1Sizer2
            fraState.Parent = C1Sizer2
            fraInstrument(6).Bounds = GetCellRectangle(0, 0, False)
            fraState.Bounds = GetCellRectangle(1, 2, False)
        Else
            Exit Sub
        End If
        ResizeForm()
    End Sub

    ''' <summary>
    ''' c12 selects C1Sizer1 when True and C1Sizer2 otherwise. The cell rectangle is the overlap of
    ''' the row's band and the column's band in that sizer's grid.
    ''' </summary>
    Private Function GetCellRectangle(ByVal row As Integer, ByVal col As Integer, ByVal c12 As Boolean) As Rectangle
        'get bounds of cell
        If c12 Then
            Return Rectangle.Intersect(C1Sizer1.Grid.Rows(row).Bounds, C1Sizer1.Grid.Columns(col).Bounds)
        Else
            Return Rectangle.Intersect(C1Sizer2.Grid.Rows(row).Bounds, C1Sizer2.Grid.Columns(col).Bounds)
        End If
    End Function

    Private Sub gauInstrument_ItemDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1Gauge.ItemEventArgs) Handles gauInstrument_5.ItemDoubleClick, gauInstrument_1.ItemDoubleClick, gauInstrument_4.ItemDoubleClick, gauInstrument_3.ItemDoubleClick, gauInstrument_6.ItemDoubleClick
        Dim InstShape As New C1GaugeRectangle
        Dim InstCaption As New C1GaugeCaption
        Dim gInstNo As Short

        ' The new instances are used only for their types. The match is exact, so subclasses of
        ' these item types are ignored.
        If e.Item.GetType Is InstShape.GetType Then
            InstShape = CType(e.Item, C1GaugeRectangle)
            If InstShape.Name = "Button" Then
                ' The instrument number is the last character of the gauge's name; for example,
                ' "gauInstrument_5" gives 5. A name that does not end in a digit makes CShort
                ' throw.
                gInstNo = CShort(e.Gauge.Name.Substring(e.Gauge.Name.Length - 1, 1))
                ChangeInstrumentRange(gInstNo)
            End If
        ElseIf e.Item.GetType Is InstCaption.GetType Then
            InstCaption = CType(e.Item, C1GaugeCaption)
            If InstCaption.Name = "Value" Then
                gInstNo = CShort(e.Gauge.Name.Substring(e.Gauge.Name.Length - 1, 1))
                ChangeInstrumentRange(gInstNo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip is set on the gauge's owning control. Other rectangles and captions hide it, and
    ''' other item types leave it unchanged.
    ''' </summary>
    Private Sub gauInstrument_1_ItemMouseEnter(ByVal sender As Object, ByVal e As C1.Win.C1Gauge.ItemEventArgs) Handles gauInstrument_5.ItemMouseEnter, gauInstrument_1.ItemMouseEnter, gauInstrument_4.ItemMouseEnter, gauInstrument_3.ItemMouseEnter, gauInstrument_6.ItemMouseEnter
        Dim InstShape As New C1GaugeRectangle
        Dim InstCaption As New C1GaugeCaption
        If e.Item.GetType Is InstShape.GetType Then
            InstShape = CType(e.Item, C1GaugeRectangle)
            If InstShape.Name = "Button" Then
                sTooltip.SetToolTip(e.Gauge.Owner, sLanguage(531))
            Else
                sTooltip.Hide()
            End If
        ElseIf e.Item.GetType Is InstCaption.GetType Then
            InstCaption = CType(e.Item, C1GaugeCaption)
            If InstCaption.Name = "Value" Then
                sTooltip.SetToolTip(e.Gauge.Owner, sLanguage(531))
            Else
                sTooltip.Hide()
            End If
        End If
    End Sub

    Private Sub C1Sizer3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Sizer3.Resize
        If bTheseusGroup Then
            fraCAN1or2.Width = C1Sizer3.Width
            cmdCAN1.Left = fraGensShare(0).Left
            ' For example, width 400, splitter 4 and a left offset of 8 give cmdCAN1 width 188,
            ' ending at 196. cmdCAN2 then starts at 204 with the same width.
            cmdCAN1.Width = (fraCAN1or2.Width / 2) - C1Sizer3.SplitterWidth - fraGensShare(0).Left
            cmdCAN2.Left = cmdCAN1.Right + 2 * C1Sizer3.SplitterWidth
            cmdCAN2.Width = cmdCAN1.Width
        End If
    End Sub

    Private Sub ChrtGensShare_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics()
        Dim genlegend As C1Chart = CType(sender, C1Chart)

        Dim tx1 As Single
        Dim ty1 As Single
        Dim tx2 As Single
        Dim ty2 As Single
        If wGenCount > 0 Then
            If genlegend.Name.Substring(genlegend.Name.Length - 1, 1) = "0" Then
                ' Converts data x = 0 and x = 1 at y = 0 to pixels. The Point stores the origin's
                ' x in X and the pixel width of one data unit in Y; for example, 40 and 70 give
                ' Point(40, 30).
                genlegend.ChartGroups(0).DataCoordToCoord((0), (0), tx1, ty1)
                genlegend.ChartGroups(0).DataCoordToCoord((1), (0), tx2, ty2)
                gridOptions(1) = New Point(CInt(tx1), CInt(tx2 - tx1))
            End If
        End If

        If bTheseusGroup Then
            If wGenCountSet2 > 0 Then
                ' The chart whose name ends in "2" fills gridOptions(2), but only in group mode.
                ' The chart ending in "0" fills gridOptions(1).
                If genlegend.Name.Substring(genlegend.Name.Length - 1, 1) = "2" Then
                    genlegend.ChartGroups(0).DataCoordToCoord((0), (0), tx1, ty1)
                    genlegend.ChartGroups(0).DataCoordToCoord((1), (0), tx2, ty2)
                    gridOptions(2) = New Point(CInt(tx1), CInt(tx2 - tx1))
                End If
            End If
        End If
    End Sub

    Private Sub FlxGrdStatus_State_OwnerDrawCell(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles FlxGrdStatus_State.OwnerDrawCell
        Dim rc As Rectangle = e.Bounds
        Dim centerOfImage As Integer
        Dim iRow As Integer = e.Row
        Dim myFont As Font = FlxGrdStatus_State.Font
        If e.Row < 4 Then
            ' The LED is a square whose side is the smaller of the cell's height and width, drawn
            ' at the cell's top-left corner.
            centerOfImage = Math.Min(e.Bounds.Height, e.Bounds.Width)
            ' Background and border are drawn first so the LED and text are painted over them.
            ' Rows 4 and above keep the grid's default drawing.
            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background Or C1.Win.C1FlexGrid.DrawCellFlags.Border)
            If wLastState(e.Row) = 0 Then
                e.Graphics.DrawImage(myLEDs("DarkGreen"), e.Bounds.X, e.Bounds.Y, centerOfImage, centerOfImage)
            Else
                e.Graphics.DrawImage(myLEDs("green"), e.Bounds.X, e.Bounds.Y, centerOfImage, centerOfImage)
            End If
            Select Case e.Row
                Case 0
                    ' The text starts just right of the LED and is centred on its middle. For
                    ' example, a 30 px LED and a 14 px font put it at y + 15 - 7.
                    e.Graphics.DrawString(sLanguage(1025), myFont, Brushes.Black, New Point(rc.X + centerOfImage, rc.Y + CInt(centerOfImage / 2) - myFont.Height / 2))
                Case 1
                    e.Graphics.DrawString(sLanguage(1026), myFont, Brushes.Black, New Point(rc.X + centerOfImage, rc.Y + CInt(centerOfImage / 2) - myFont.Height / 2))
                Case 2
                    e.Graphics.DrawString(sLanguage(1027), myFont, Brushes.Black, New Point(rc.X + centerOfImage, rc.Y + CInt(centerOfImage / 2) - myFont.Height / 2))
                Case 3
                    e.Graphics.DrawString(sLanguage(1028), myFont, Brushes.Black, New Point(rc.X + centerOfImage, rc.Y + CInt(centerOfImage / 2) - myFont.Height / 2))
            End Select
            e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Content)
        End If
    End Sub

    ''' <summary>
    ''' Resets every cell, headers included, to the grid's Normal style.
    ''' </summary>
    Private Sub ClearStyleGrid(flxGrd As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim iRow As Integer
        Dim iCol As Integer
        With flxGrd
            For iRow = 0 To .Rows.Count - 1
                For iCol = 0 To .Cols.Count - 1
                    .SetCellStyle(iRow, iCol, .Styles.Normal)
                Next
            Next
        End With
    End Sub
End Class
