' Lays out a chart window that can show a grid editor for the map values. ResizeForm first fixes
' the grid's minimum and maximum sizes from its first row's height and first column's width. It
' then sizes the grid to whole rows and columns and picks its scrollbars. It wraps the grid in the
' edit frame, places the instrument frame beside it and stacks the edit panel, options strip and
' chart from the bottom of the client area upward. State shared between calls (bChangeEditValues,
' wFormHeight, wHeight, bIniLoadPos) decides which branch runs. Grid redraw is suspended for the
' whole layout whenever bEditValues is set.
Partial Class frmMap
    Inherits HwParameters.BasicForm
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' There are three paths. When bChangeEditValues is set and the form is maximized, the panels
    ''' are re-docked. When it is set and the form is not maximized, the table has just been shown
    ''' or hidden, and the form's own height and minimum size are recomputed. When bChangeEditValues
    ''' is False, only the contents are refitted to the current client size.
    ''' </summary>
    Public Sub ResizeForm()

        Dim lNeededHeight As Integer
        Dim wMdiHeight As Short

        ' Vertical space available inside the main window for this child. It is the main client
        ' bottom minus caption and frame border, Panel1 and, when bInitmenuBar is set, the menu
        ' bar height.
        wMdiHeight = gfrmMain.ClientRectangle.Bottom - (SystemInformation.CaptionHeight + SystemInformation.FrameBorderSize.Width) - gfrmMain.Panel1.Height - IIf(bInitmenuBar, gfrmMain.mbrMain.Height, 0)


        'Kleinste Größe der Tabelle
        If FlxGrd.Cols.Count * FlxGrd.Cols(0).WidthDisplay >= picOptions.Width And Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
            ' The minimum width is the number of whole columns that fit inside the options strip,
            ' minus one, plus 4. Example: options 500, Location.X 8, column 60 gives
            ' Int(479/60)=7, so 7*60-60+4=364. The minimum height is 3 rows when there are 3 or
            ' fewer rows, otherwise 4 rows, plus 2.
            FlxGrd.MinimumSize = New System.Drawing.Size(CInt(Int((picOptions.Width - 2 * FlxGrd.Location.X - 5) / FlxGrd.Cols(0).WidthDisplay) * FlxGrd.Cols(0).WidthDisplay - FlxGrd.Cols(0).WidthDisplay + 2.0# + 2.0#), IIf(FlxGrd.Rows.Count <= 3, FlxGrd.Rows(0).HeightDisplay * 3, FlxGrd.Rows(0).HeightDisplay * 4) + 2)
        Else
            ' Otherwise the minimum width is the full width of all columns plus a 2-pixel border.
            FlxGrd.MinimumSize = New System.Drawing.Size(FlxGrd.Cols.Count * FlxGrd.Cols(0).WidthDisplay + 2, IIf(FlxGrd.Rows.Count <= 3, FlxGrd.Rows(0).HeightDisplay * 3, FlxGrd.Rows(0).HeightDisplay * 4) + 2)
        End If
        'Maximale Größe der Tabelle
        FlxGrd.MaximumSize = New System.Drawing.Size(FlxGrd.Cols.Count * FlxGrd.Cols(0).WidthDisplay + 2 + SystemInformation.VerticalScrollBarWidth, FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count)

        ' Suspends grid redraw while the many size and scrollbar properties change. It is paired
        ' with EndUpdate at the end of the method under the same condition.
        If bEditValues Then
            FlxGrd.BeginUpdate()
        End If

        ' The value 1 is FormWindowState.Minimized, so no layout is done while either this form or
        ' the main form is minimized.
        If gfrmMain.WindowState <> 1 And WindowState <> 1 Then
            Chrt3D.Width = ClientSize.Width - System.Windows.Forms.SystemInformation.BorderSize.Width

            If bChangeEditValues = True Then
                If WindowState = FormWindowState.Maximized Then 'wenn Maximalisieren 

                    If bEditValues Then 'wenn die Tabelle angezeigt ist
                        fraEditMap.Height = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + FlxGrd.Location.Y + 2
                        If fraEditMap.Height < FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + FlxGrd.Location.Y + 2 Then
                            ' Rounds down to whole rows that fit in the frame. Example: frame 190,
                            ' Location.Y 15, row 20 gives Int(173/20)=8, so the grid is 160 high.
                            FlxGrd.Height = CInt(Int((fraEditMap.Height - FlxGrd.Location.Y - 2) / FlxGrd.Rows(0).HeightDisplay) * FlxGrd.Rows(0).HeightDisplay)
                            FlxGrd.ScrollBars = ScrollBars.Vertical
                            ' More than 3 rows keeps at least 4 rows visible. A grid under 2 rows
                            ' high instead shows every row without a scrollbar.
                            If FlxGrd.Rows.Count > 3 And FlxGrd.Height / FlxGrd.Rows(0).HeightDisplay <= 4 Then
                                FlxGrd.Height = 4 * FlxGrd.Rows(0).HeightDisplay
                            ElseIf FlxGrd.Height < 2 * FlxGrd.Rows(0).HeightDisplay Then
                                FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + 2
                                FlxGrd.ScrollBars = ScrollBars.None
                            End If
                        Else
                            FlxGrd.ScrollBars = ScrollBars.None
                            FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + 2
                        End If

                        ' When an instrument is active (wInstrumentActiv above -1), the instrument
                        ' frame's width is taken off the available width.
                        fraEditMap.Width = IIf(wInstrumentActiv > -1, ClientSize.Width - fraInstrument.Width, ClientSize.Width)
                        ' Too narrow for all columns, margins and any vertical scrollbar. The
                        ' width is cut to whole columns and a horizontal bar is added, keeping a
                        ' vertical one as Both. Example: frame 400, Location.X 8, column 60 gives
                        ' Int(384/60)*60+2=362.
                        If fraEditMap.Width < FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2 * FlxGrd.Location.X + 5 + IIf(FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.VerticalScrollBarWidth, 0) Then
                            FlxGrd.Width = CInt(Int((fraEditMap.Width - 2 * FlxGrd.Location.X) / FlxGrd.Cols(0).WidthDisplay) * FlxGrd.Cols(0).WidthDisplay + 2.0#)
                            If FlxGrd.ScrollBars = ScrollBars.Vertical Then
                                FlxGrd.ScrollBars = ScrollBars.Both
                            Else
                                FlxGrd.ScrollBars = ScrollBars.Horizontal
                            End If

                        Else
                            ' Wide enough, so the horizontal bar is dropped and any vertical one
                            ' is kept.
                            Select Case FlxGrd.ScrollBars
                                Case ScrollBars.Horizontal
                                    FlxGrd.ScrollBars = ScrollBars.None
                                Case ScrollBars.Vertical, ScrollBars.Both
                                    FlxGrd.ScrollBars = ScrollBars.Vertical
                            End Select
                            FlxGrd.Width = FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2
                        End If


                        If FlxGrd.Width < FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 5 Then
                            ' Adds room for the vertical scrollbar on top of the column width when
                            ' one is shown.
                            FlxGrd.Width = FlxGrd.Width + IIf(FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.VerticalScrollBarWidth, 0)
                        End If
                        ' The edit frame wraps the grid with margins, and the instrument frame
                        ' sits 5 pixels to its right, top-aligned.
                        fraEditMap.Width = FlxGrd.Width + 2 * FlxGrd.Location.X + 5
                        fraEditMap.Height = FlxGrd.Height + FlxGrd.Location.Y + 5
                        fraInstrument.Left = fraEditMap.Width + 5
                        fraInstrument.Top = fraEditMap.Top

                        ' The edit panel takes the taller of the edit frame and the active
                        ' instrument frame, plus 5.
                        If fraEditMap.Height < fraInstrument.Height And wInstrumentActiv > -1 Then
                            picMapEdit.Height = fraInstrument.Height + 5
                        Else
                            picMapEdit.Height = fraEditMap.Height + 5
                        End If

                        picMapEdit.Width = IIf(wInstrumentActiv > -1, fraEditMap.Width + 5 + fraInstrument.Width, fraEditMap.Width + 5)
                        ' Docks the panel at the client bottom and puts the options strip directly
                        ' above it.
                        picMapEdit.Top = ClientSize.Height - picMapEdit.Height
                        picMapEdit.Visible = True
                        picOptions.Top = picMapEdit.Top - picOptions.Height

                    Else
                        picOptions.Top = ClientSize.Height - picOptions.Height
                        picMapEdit.Visible = False
                    End If

                    ' wFormHeight is saved when the table is hidden in the normal state. It sets
                    ' the minimum size once here and is then cleared so later maximized resizes
                    ' skip it.
                    If wFormHeight > 0 Then
                        Me.MinimumSize = New System.Drawing.Size(picOptions.Width + 2 * SystemInformation.FrameBorderSize.Width, wFormHeight + IIf(picMapEdit.Visible = True, picMapEdit.Height, 0))
                        wFormHeight = 0
                    End If

                    ' The chart height is the options strip's top minus the toolbar height.
                    Chrt3D.Height = picOptions.Top - tlbChart.Height


                    ' The chart area is kept the same size as the chart control after every height
                    ' change.
                    Chrt3D.ChartArea.Size = New System.Drawing.Size(Chrt3D.Width, Chrt3D.Height)

                    ' Processes queued window messages before the method continues.
                    Application.DoEvents()

                Else
                    ' Space left in the main window below this form, not counting the panel.
                    ' Example: wMdiHeight 700, Top 100, Height 450, visible panel 150 gives
                    ' 700-100-300-5=295.
                    fraEditMap.Height = wMdiHeight - Top - (Height - IIf(picMapEdit.Visible = True, picMapEdit.Height, 0)) - 5
                    ' Only without an instrument and when the rows don't all fit. Math.Round picks
                    ' the nearest whole row count, so the grid can exceed the frame by up to half
                    ' a row. Example: (295-15-5)/20=13.75 gives 14 rows, 280 pixels.
                    If wInstrumentActiv = -1 And fraEditMap.Height < FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + FlxGrd.Location.Y + 5 Then

                        FlxGrd.Height = Math.Round((fraEditMap.Height - FlxGrd.Location.Y - 5) / FlxGrd.Rows(0).HeightDisplay) * FlxGrd.Rows(0).HeightDisplay

                        FlxGrd.ScrollBars = ScrollBars.Vertical
                        If FlxGrd.Rows.Count > 3 And FlxGrd.Height / FlxGrd.Rows(0).HeightDisplay <= 4 Then
                            FlxGrd.Height = 4 * FlxGrd.Rows(0).HeightDisplay + 2
                        ElseIf FlxGrd.Height < 2 * FlxGrd.Rows(0).HeightDisplay Then
                            FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + 2
                            FlxGrd.ScrollBars = ScrollBars.None
                        End If
                    Else

                        ' All rows are shown, so a Vertical or Both setting becomes Horizontal;
                        ' the width check below sets the final bars.
                        Select Case FlxGrd.ScrollBars
                            Case ScrollBars.Vertical, ScrollBars.Both
                                FlxGrd.ScrollBars = ScrollBars.Horizontal
                        End Select

                        FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + 2
                    End If

                    fraEditMap.Width = IIf(wInstrumentActiv > -1, ClientSize.Width - fraInstrument.Width, ClientSize.Width)
                    If fraEditMap.Width < FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2 * FlxGrd.Location.X Then
                        ' One column fewer than fits, with no border added. Example: frame 400,
                        ' Location.X 8, column 60 gives (6-1)*60=300.
                        FlxGrd.Width = (Int((fraEditMap.Width - 2 * FlxGrd.Location.X) / FlxGrd.Cols(0).WidthDisplay) - 1) * FlxGrd.Cols(0).WidthDisplay
                        If FlxGrd.ScrollBars = ScrollBars.Vertical Then
                            FlxGrd.ScrollBars = ScrollBars.Both
                        Else

                            FlxGrd.ScrollBars = ScrollBars.Horizontal
                        End If


                    Else
                        Select Case FlxGrd.ScrollBars
                            Case ScrollBars.Horizontal
                                FlxGrd.ScrollBars = ScrollBars.None
                            Case ScrollBars.Both, ScrollBars.Vertical
                                FlxGrd.ScrollBars = ScrollBars.Vertical
                        End Select
                        ' Full column width plus border, and plus the scrollbar width when a
                        ' vertical bar remains.
                        FlxGrd.Width = FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2 + IIf(FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.VerticalScrollBarWidth, 0)
                    End If


                    wMaxHeight = CShort(FlxGrd.Height)
                    fraEditMap.Width = FlxGrd.Width + 2 * FlxGrd.Location.X + 5
                    fraEditMap.Height = FlxGrd.Height + FlxGrd.Location.Y + 5
                    picMapEdit.Width = IIf(wInstrumentActiv > -1, fraEditMap.Width + 5 + fraInstrument.Width, fraEditMap.Width + 5)
                    fraInstrument.Left = fraEditMap.Width + 5
                    fraInstrument.Top = fraEditMap.Top

                    If fraEditMap.Height < fraInstrument.Height And wInstrumentActiv > -1 Then
                        picMapEdit.Height = fraInstrument.Height
                    Else
                        picMapEdit.Height = fraEditMap.Height
                    End If

                    ' The panel goes directly under the options strip, not at the client bottom,
                    ' because the form height is then set to fit it.
                    picMapEdit.Top = picOptions.Top + picOptions.Height

                    ' The table was switched on. Clearing bChangeEditValues sends later resizes
                    ' through the plain branch and lets PaintMapNew run at the end of this call.
                    If bEditValues = True Then
                        picMapEdit.Visible = True
                        bChangeEditValues = False
                        If wInstrumentActiv > -1 Then
                            ' lNeededHeight is the height the edit area needs, including the title
                            ' bar and both frame borders. It is the instrument frame height, or 3
                            ' rows plus margins and a horizontal scrollbar when there are more
                            ' than 3 rows.
                            lNeededHeight = fraInstrument.Height + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width

                        Else
                            ' Example: Location.Y 15, row 20, more than 3 rows, horizontal bar 17,
                            ' caption 23, border 4 gives 15+60+2+15+3+17+23+8=143.
                            lNeededHeight = FlxGrd.Location.Y + FlxGrd.Rows(0).HeightDisplay * 3 + 2 + 15 + 3 + IIf(FlxGrd.Rows.Count > 3, SystemInformation.HorizontalScrollBarHeight, 0) + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width

                        End If

                        ' Setting MinimumSize and Height can raise resize events, and those happen
                        ' while bFormIsLoaded is False.
                        bFormIsLoaded = False
                        ' The minimum height is the needed edit height plus the chart top and
                        ' three options-strip heights.
                        Me.MinimumSize = New System.Drawing.Size(picOptions.Width + 2 * SystemInformation.FrameBorderSize.Width, lNeededHeight + Chrt3D.Top + 3 * picOptions.Height)
                        ' The form grows so the panel bottom plus 5 fits, plus caption and both
                        ' frame borders.
                        Me.Height = (picMapEdit.Top + picMapEdit.Height + 5) + (SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width)
                        bFormIsLoaded = True

                        If ClientSize.Width < picMapEdit.Width Then
                            Me.Width = picMapEdit.Width + 2 * SystemInformation.FrameBorderSize.Width

                        End If
                        ' If the needed height does not fit below the current Top, the window
                        ' moves up. The first time it goes to 0, later to wMdiHeight-lNeededHeight, but
                        ' never above 0.
                        If lNeededHeight > wMdiHeight - Top Then
                            If bIniLoadPos = False Then
                                Top = 0
                                bIniLoadPos = True
                            Else
                                Top = System.Math.Max(wMdiHeight - lNeededHeight, 0)
                            End If

                        End If
                    Else


                        ' The table was switched off. The form is kept on screen, the panel hidden
                        ' and the chart stretched down to the options strip.
                        If Top < 0 Then
                            Me.Top = 0
                        End If
                        picMapEdit.Visible = False
                        Chrt3D.Height = picOptions.Top - tlbChart.Height


                        Chrt3D.ChartArea.Size = New System.Drawing.Size(Chrt3D.Width, Chrt3D.Height)
                        ' The minimum width follows the wider of the options strip and the panel.
                        ' The minimum height is three options strips, the chart top, 5 and the
                        ' window frame.
                        If picOptions.Width > picMapEdit.Width Then
                            Me.MinimumSize = New System.Drawing.Size(2 * picOptions.Location.X + picOptions.Width + 2 * SystemInformation.FrameBorderSize.Width, 3 * picOptions.Height + 5 + Chrt3D.Top + (SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width))
                        Else
                            Me.MinimumSize = New System.Drawing.Size(2 * picMapEdit.Location.X + picMapEdit.Width + 2 * SystemInformation.FrameBorderSize.Width, 3 * picOptions.Height + 5 + Chrt3D.Top + (SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width))

                        End If
                        ' The form ends at the options strip. The height is saved in wFormHeight
                        ' for the next maximized layout.
                        Me.Height = (picOptions.Top + picOptions.Height) + (SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Width)
                        wFormHeight = Me.Height
                    End If


                End If

            Else
                ' btHeight is 1 when the client area grew since the last call (wHeight), else -1,
                ' including when it is unchanged.
                Dim btHeight As Short

                If bEditValues = True Then

                    picMapEdit.Visible = True
                    btHeight = 0

                    If wHeight < ClientSize.Height Then
                        btHeight = 1
                    Else
                        btHeight = -1
                    End If

                    Dim lAvailHeight As Integer
                    If WindowState = FormWindowState.Maximized Then
                        ' When maximized, lAvailHeight is the full table height. In the normal state it is
                        ' the space left below the options strip.
                        lAvailHeight = FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count + FlxGrd.Location.Y + 2
                    Else
                        lAvailHeight = ClientSize.Height - picOptions.Top - picOptions.Height - 5
                    End If


                    ' If there is no room (lAvailHeight ≤ 0), the grid and frame heights are left as they
                    ' are.
                    If lAvailHeight > 0 Then
                        ' Nearest whole rows in the space available. Example: lAvailHeight 200,
                        ' Location.Y 15, row 20 gives Round(183/20)=9 rows, 180 pixels.
                        FlxGrd.Height = Math.Round((lAvailHeight - FlxGrd.Location.Y - 2) / FlxGrd.Rows(0).HeightDisplay) * FlxGrd.Rows(0).HeightDisplay
                        If FlxGrd.Height < FlxGrd.Rows(0).HeightDisplay * FlxGrd.Rows.Count Then

                            If Not (FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both) Then
                                FlxGrd.ScrollBars = ScrollBars.Vertical
                            End If
                        Else
                            ' Every row fits, so all bars are cleared; the horizontal bar is
                            ' decided again by the width check below.
                            FlxGrd.ScrollBars = ScrollBars.None

                        End If

                        fraEditMap.Height = FlxGrd.Height + FlxGrd.Location.Y + 5
                    End If

                    fraEditMap.Width = IIf(wInstrumentActiv > -1, ClientSize.Width - fraInstrument.Width, ClientSize.Width)
                    If fraEditMap.Width < FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2 * FlxGrd.Location.X + 5 + IIf(FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.VerticalScrollBarWidth, 0) Then
                        ' One column fewer than fits, plus border and any vertical bar. Example:
                        ' frame 400, Location.X 8, column 60, bar 17 gives (6-1)*60+2+17=319.
                        FlxGrd.Width = (Int((fraEditMap.Width - 2 * FlxGrd.Location.X) / FlxGrd.Cols(0).WidthDisplay) - 1) * FlxGrd.Cols(0).WidthDisplay + 2 + IIf(FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.VerticalScrollBarWidth, 0)

                        If FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both Then
                            FlxGrd.ScrollBars = ScrollBars.Both

                        Else
                            FlxGrd.ScrollBars = ScrollBars.Horizontal
                        End If
                    Else


                        If FlxGrd.ScrollBars = ScrollBars.Vertical Or FlxGrd.ScrollBars = ScrollBars.Both Then
                            FlxGrd.ScrollBars = ScrollBars.Vertical
                            FlxGrd.Width = FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2 + SystemInformation.VerticalScrollBarWidth
                        Else
                            FlxGrd.ScrollBars = ScrollBars.None
                            FlxGrd.Width = FlxGrd.Cols(0).WidthDisplay * FlxGrd.Cols.Count + 2

                        End If


                    End If

                    fraEditMap.Width = FlxGrd.Width + 2 * FlxGrd.Location.X + 5

                    fraInstrument.Left = fraEditMap.Width + 5
                    fraInstrument.Top = fraEditMap.Top

                    picMapEdit.Width = IIf(wInstrumentActiv > -1, fraEditMap.Width + 5 + fraInstrument.Width, fraEditMap.Width + 5)

                    If fraEditMap.Height < fraInstrument.Height And wInstrumentActiv > -1 Then
                        picMapEdit.Height = fraInstrument.Height + 5


                    Else
                        picMapEdit.Height = fraEditMap.Height + 5
                    End If

                    ' The panel is re-docked at the client bottom, and the options strip and chart
                    ' moved, only in these cases. The grid is at its minimum height (plus a
                    ' horizontal bar). All rows show while the window grew. An active instrument
                    ' frame overflows the bottom. There is no room, or the form is maximized.
                    ' Otherwise the panel positions stay as they are.
                    If FlxGrd.Height <= FlxGrd.MinimumSize.Height + IIf(FlxGrd.ScrollBars = ScrollBars.Horizontal Or FlxGrd.ScrollBars = ScrollBars.Both, SystemInformation.HorizontalScrollBarHeight, 0) Or (FlxGrd.Height >= FlxGrd.Rows.Count * FlxGrd.Rows(0).HeightDisplay And btHeight = 1) Or (picMapEdit.Top + picMapEdit.Height > ClientSize.Height And wInstrumentActiv > -1) Or (lAvailHeight < 0 Or WindowState = FormWindowState.Maximized) Then
                        picMapEdit.Top = ClientSize.Height - picMapEdit.Height
                        picOptions.Top = picMapEdit.Top - picOptions.Height
                        Chrt3D.Height = picOptions.Top - tlbChart.Height
                    End If

                    Chrt3D.ChartArea.Size = New System.Drawing.Size(Chrt3D.Width, Chrt3D.Height)
                Else


                    picMapEdit.Visible = False
                    picOptions.Top = ClientSize.Height - picOptions.Height
                    ' If the options strip doesn't fit, the chart collapses to 0 and its chart
                    ' area is not resized.
                    If picOptions.Top > 0 Then
                        Chrt3D.Height = picOptions.Top - tlbChart.Height
                        Chrt3D.ChartArea.Size = New System.Drawing.Size(Chrt3D.Width, Chrt3D.Height)
                    Else
                        Chrt3D.Height = 0
                    End If
                End If
            End If
            ' Skipped while the table is being switched and the form itself is still being
            ' resized.
            If bChangeEditValues = False Then
                PaintMapNew()
            End If
        End If


        ' Stored as Short for the next call's grow-or-shrink check (btHeight).
        wHeight = CShort(ClientSize.Height)

        If bEditValues Then
            ' Resumes grid redraw after all size and scrollbar changes.
            FlxGrd.EndUpdate()

        End If

    End Sub


#End Region

End Class
