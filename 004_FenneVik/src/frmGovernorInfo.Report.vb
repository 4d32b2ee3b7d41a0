' Builds an A4 portrait print report of the governor information shown on this form, using the C1
' preview library. RenderReport clears the passed print document and sets millimetre units and 5
' mm margins. It then attaches a first-page header with address lines and today's date, a bordered
' overlay and a page footer. Next it fills one five-column body table from the form's label texts
' and from the sensor, switch and channel grids, using a row counter as the next free row index. A
' running line count decides where page breaks are forced before each grid section. Errors are
' shown in a message box, and the Finally block disposes the preview control and its graphics.
Imports HWND = System.IntPtr
Imports FenneVik.HWPARAMETERSLib
Imports FenneVik.DEFINITIONENLib
Imports FenneVik.ArtDefinitionen
Imports FenneVik.MeldungDefinitionen
Imports FenneVik.CPDDefinitionen
Imports FenneVik.ParamDefinitionen
Imports System.Drawing.Printing
Imports FenneVik.StartDefs
Imports FenneVik.CommandsDefinitionen

Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form
#Region "Reporting"

    ''' <summary>
    ''' Writes the whole report into oPrnDoc and returns nothing; the caller shows or prints the
    ''' document afterwards. prnSet is read only for its colour flag.
    ''' </summary>
    Private Sub RenderReport(ByVal prnSet As Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        ' The preview control is created only to get a Graphics object. The Finally block disposes
        ' both, including when an exception occurs.
        Dim prevRep As New C1.Win.C1Preview.C1PrintPreviewControl
        Dim gr As Graphics = prevRep.CreateGraphics()
        Dim i As Short
        Dim j As Integer
        Dim fs As FontStyle = FontStyle.Regular
        Dim bFirstmessage As Boolean = False
        Dim lRowNumbers As Integer
        Dim wRowCount As Integer
        Dim wPosY As Integer

        Try
            gr.PageUnit = GraphicsUnit.Millimeter
            prnSet.DefaultPageSettings.Landscape = False
            prnSet.DefaultPageSettings.Color = False

            ' Clear drops content from an earlier render, so a repeated call on the same document
            ' does not append a second copy of the report.
            oPrnDoc.Clear()
            ' With millimetres as the default unit, the numeric margins below and the body row
            ' heights of 10, 9, 7 and 4 are read as millimetres.
            oPrnDoc.DefaultUnit = C1.C1Preview.UnitTypeEnum.Mm
            oPrnDoc.ResolvedUnit = C1.C1Preview.UnitTypeEnum.Mm
            oPrnDoc.PageLayout.PageSettings.PaperKind = Printing.PaperKind.A4
            oPrnDoc.PageLayout.PageSettings.Landscape = False
            ' Colour follows the printer's default page settings, whose Color flag was set to
            ' False just above.
            oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
            oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
            oPrnDoc.PageLayout.PageSettings.TopMargin = 5
            oPrnDoc.PageLayout.PageSettings.RightMargin = 5
            oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

            ' The header is a table whose column 0 holds left-aligned address lines and whose
            ' column 2 holds the right-aligned date. Column 1 is left empty as the middle gap.
            Dim header As New C1.C1Preview.RenderTable(oPrnDoc)

            ' Set header content
            fs = GetFontStyle(True, sDesktopFont.bItalic)
            header.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            header.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Auto
            header.CellStyle.Padding.Left = 2
            header.CellStyle.Padding.Right = 2

            ' Row 0 is a blank spacer (see below) and rows 1 to 3 take up to three address lines.
            header.Rows.Count = 4

            fs = GetFontStyle(False, sDesktopFont.bItalic)

            header.Cols(0).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            header.Cols(2).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            header.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            header.Cols(2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            header.Cells(0, 0).Text = " "
            ' Address lines come from sInOutInfo's customer table when it has entries. Entry j
            ' goes to row j + 1 so the block starts under the spacer row; for example, a count of
            ' 3 fills rows 1, 2 and 3.
            If sInOutInfo.wMaxCustomerCount > 0 Then
                For j = 0 To sInOutInfo.wMaxCustomerCount - 1
                    header.Cells(j + 1, 0).Text = sInOutInfo.sCustomerTab(j)
                Next j
            Else

                ' With no customer table entries, fixed three-line text is chosen from
                ' wFenneVikCustomer. One enum case sets nothing, which leaves the address rows
                ' blank for that customer.
                Select Case wFenneVikCustomer
                    Case DEFINITIONENLib.eCustomer.Rallevik
                        header.Cells(1, 0).Text = "SAMPLE ENGINES LTD"
                        header.Cells(2, 0).Text = "12, Sample Road"
                        header.Cells(3, 0).Text = "CH - 0000 Sampletown"
                    Case DEFINITIONENLib.eCustomer.Lanbetia
                    Case Else
                        header.Cells(1, 0).Text = "Example Controls Ltd"
                        header.Cells(2, 0).Text = "Musterstrasse 12"
                        header.Cells(3, 0).Text = "D-00000 Musterstadt"
                End Select
            End If

            ' The date uses the current culture's short date format and sits on the same row as
            ' the first address line.
            header.Cells(1, 2).Text = Date.Now.ToShortDateString
            fs = GetFontStyle(True, sDesktopFont.bItalic)
            ' Row 4 gets a bold, centred style spanning all three columns, and rows 3 and 4 get
            ' bottom borders, so the header closes with a rule under the address block.
            header.Cells(4, 0).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            header.Cells(4, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            header.Cells(4, 0).SpanCols = 3
            header.Rows(3).Style.Borders.Bottom = C1.C1Preview.LineDef.Default
            header.Rows(4).Style.Borders.Bottom = C1.C1Preview.LineDef.Default
            ' An area sized 100% by 100% with borders on all sides, set as the page overlay, draws
            ' a frame around each page.
            Dim area As New C1.C1Preview.RenderArea()
            area.Width = "100%"
            area.Height = "100%"
            area.Style.Borders.All = C1.C1Preview.LineDef.Default
            oPrnDoc.PageLayout.Overlay = area
            ' The header is attached to a separate first-page layout, so it is assigned through
            ' that layout rather than through the default layout that takes the footer.
            oPrnDoc.PageLayouts.FirstPage = New C1.C1Preview.PageLayout()
            oPrnDoc.PageLayouts.FirstPage.PageHeader = header

            ' PageFooter
            Dim foot As New C1.C1Preview.RenderTable(oPrnDoc)

            ' The footer is 4 rows by 2 columns split 60/40. Row 0 carries the large customer
            ' text; the smaller rows below hold the program name and info on the left and page
            ' numbering on the right.
            foot.Rows.Count = 4
            foot.Cols.Count = 2
            foot.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Auto

            foot.Cols(0).Width = "60%"
            foot.Cols(1).Width = "40%"

            ' set cells content
            fs = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic)
            foot.Cells(0, 0).Style.Font = New Font(sFontTimesNR, 20, fs, GraphicsUnit.Point, sDesktopFont.cCharset)

            ' The customer text is right-aligned in the left column so that it meets the single
            ' character placed in the right column next to it.
            foot.Cells(0, 0).Text = Customer.GetCustomerText
            foot.Cells(0, 1).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            foot.Cells(0, 1).Text = CStr(Chr(174))

            fs = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic)
            foot.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            ' This 8 pt table font applies to every footer cell without its own font, which means
            ' rows 1 to 3.
            foot.Style.Font = New Font(sFontArial, 8, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            foot.Cells(1, 0).Text = "FenneVik"
            foot.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            foot.Cells(2, 0).Text = MainModule.ProgramInfo
            foot.Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            foot.Cells(3, 0).Text = " "
            ' [PageNo] and [PageCount] are C1 preview tags replaced during generation with the
            ' current page number and the page total. They follow language text 335.
            foot.Cells(1, 1).Text = sLanguage(335) & " [PageNo] / [PageCount]"
            foot.Cells(1, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            foot.Cols(0).CellStyle.Padding.Left = 2
            foot.Cols(1).CellStyle.Padding.Right = 2

            ' word-wrap is necessary for wordbreak to work
            foot.Style.WordWrap = True
            ' The top border separates the footer from the body content above it on each page.
            foot.Style.Borders.Top = C1.C1Preview.LineDef.Default

            ' set foot as page footer
            oPrnDoc.PageLayout.PageFooter = foot
            'End PageFooter

            oPrnDoc.Generate()

            ' The document was generated once above with only the header and footer. It is
            ' generated again at the end, after this body table is added, so the final pages
            ' contain the body.
            Dim body As New C1.C1Preview.RenderTable(oPrnDoc)

            fs = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic)
            body.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            body.Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            body.CellStyle.Padding.Left = 2

            ' Columns 0 and 1 carry the label/value pairs of the summary block. The grid sections
            ' further down use up to all five columns.
            body.Cols.Count = 5
            body.Cols(0).Width = "30%"
            body.Cols(1).Width = "22%"
            body.Cols(2).Width = "23%"
            body.Cols(3).Width = "18%"
            body.Cols(4).Width = "10%"
            body.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            body.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            fs = GetFontStyle(True, sDesktopFont.bItalic)
            ' Row 0 is a 12 pt section title taken from the caption of tab page tpKG, vertically
            ' centred in a 10 mm row.
            body.Cells(0, 0).Text = tpKG.Text
            body.Rows(0).Height = 10
            body.Cells(0, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            body.Cells(0, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
            ' Row 1 always shows the governor system. Its value spans the four value columns so
            ' that long text is not clipped at the first one.
            body.Rows(1).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
            body.Cells(1, 0).Text = lblGovSystem.Text
            body.Cells(1, 1).Text = lblShowGovSystem.Text
            body.Cells(1, 1).SpanCols = 4
            body.Rows(1).Height = 7
            ' lRowNumbers is the next free body row. Each optional pair below is written only when
            ' its value label is non-empty, so absent items leave no gap. For example, if only the
            ' hardware version and the serial number are set, they land in rows 2 and 3.
            lRowNumbers = 2
            If lblShowHardVersion.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblHardVersion.Text
                body.Cells(lRowNumbers, 1).Text = lblShowHardVersion.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowSoftVersion.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblSoftVersion.Text
                body.Cells(lRowNumbers, 1).Text = lblShowSoftVersion.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowUserSoftVersion.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblUserSoftVersion.Text
                body.Cells(lRowNumbers, 1).Text = lblShowUserSoftVersion.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowSerialNumber.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblSerialNumber.Text
                body.Cells(lRowNumbers, 1).Text = lblShowSerialNumber.Text
                lRowNumbers = lRowNumbers + 1
            End If
            ' A non-empty serial number adds three rows together. The PPS and board number rows
            ' are written even when their value labels are empty.
            If lblShowSerialNo.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblSerialNo.Text
                body.Cells(lRowNumbers, 1).Text = lblShowSerialNo.Text
                lRowNumbers = lRowNumbers + 1
                body.Cells(lRowNumbers, 0).Text = lblPPSNo.Text
                body.Cells(lRowNumbers, 1).Text = lblShowPPSNo.Text
                lRowNumbers = lRowNumbers + 1
                body.Cells(lRowNumbers, 0).Text = lblBoardNo.Text
                body.Cells(lRowNumbers, 1).Text = lblShowBoardNo.Text
                lRowNumbers = lRowNumbers + 1
            End If
            ' Blank row separating the version block from the hardware configuration lines.
            body.Cells(lRowNumbers, 0).Text = " "
            lRowNumbers = lRowNumbers + 1
            ' Up to eight hardware configuration lines are printed, and only while their frame is
            ' visible on the form. Empty entries are skipped without using a row.
            If fraHWConfig.Visible = True Then
                For i = 0 To 7
                    If lblShowHWConfig(i).Text <> "" Then
                        body.Cells(lRowNumbers, 0).Text = lblHWConfig(i).Text
                        body.Cells(lRowNumbers, 1).Text = lblShowHWConfig(i).Text
                        lRowNumbers = lRowNumbers + 1
                    End If
                Next i
            End If
            ' wRowCount remembers the row before the input summaries, so the check after them can
            ' tell whether any input line was written.
            wRowCount = lRowNumbers
            If lblShowADInputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblADInputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowADInputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowTempInputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblTempInputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowTempInputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowPWMInputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblPWMInputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowPWMInputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowDigitalInputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblDigitalInputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowDigitalInputs.Text
                lRowNumbers = lRowNumbers + 1
            End If

            ' A spacer follows the input summaries only if at least one was written. For example,
            ' with wRowCount = 12 and two inputs present, lRowNumbers is 14, so row 14 becomes
            ' blank and the outputs start at row 15.
            If wRowCount < lRowNumbers Then
                body.Cells(lRowNumbers, 0).Text = " "
                body.Cells(lRowNumbers, 1).Text = " "
                lRowNumbers = lRowNumbers + 1
            End If

            If lblShowDAOutputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblDAOutputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowDAOutputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowPWMOutputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblPWMOutputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowPWMOutputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            If lblShowDigitalOutputs.Text <> "" Then
                body.Cells(lRowNumbers, 0).Text = lblDigitalOutputs.Text
                body.Cells(lRowNumbers, 1).Text = lblShowDigitalOutputs.Text
                lRowNumbers = lRowNumbers + 1
            End If
            ' Two blank rows close the summary block before the grid sections.
            body.Cells(lRowNumbers, 0).Text = " "
            body.Cells(lRowNumbers, 1).Text = " "
            lRowNumbers = lRowNumbers + 1

            body.Cells(lRowNumbers, 0).Text = " "
            body.Cells(lRowNumbers, 1).Text = " "
            lRowNumbers = lRowNumbers + 1
            ' wPosY is a running line count for the current page. It starts at the rows used so
            ' far, and each section adds its item count plus 6. If that sum would pass 60, a page
            ' break is forced first and the count restarts at 0. For example, wPosY = 20 with 40
            ' sensors gives 66 > 60, so a break is made; after the section wPosY becomes 0 + 40 +
            ' 6 = 46.
            wPosY = lRowNumbers
            ' The sensor section adds no spacer rows of its own when no break is needed, because
            ' the two blank rows above already separate it.
            If wMaxSensorCount > 0 Then
                If wPosY + wMaxSensorCount + 6 > 60 Then
                    ' The break is placed after the last row already written, so the section title
                    ' starts the new page.
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                End If

                fs = GetFontStyle(True, sDesktopFont.bItalic)
                body.Cells(lRowNumbers, 0).Text = tpSensoren.Text
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9
                ' In FlxSensoren the column header is grid row 1 and data starts at grid row 2.
                ' The loop therefore runs from 2 to count + 1 and reads sSensorTable at i - 2; for
                ' example, 3 sensors use grid rows 2 to 4 and table entries 0 to 2.
                With FlxSensoren
                    body.Cells(lRowNumbers, 0).Text = .Item(1, 0) & "/" & .Item(1, 1)
                    body.Cells(lRowNumbers, 1).Text = .Item(1, 2)
                    body.Cells(lRowNumbers, 2).Text = .Item(1, 3)
                    body.Cells(lRowNumbers, 3).Text = .Item(1, 4)
                    body.Cells(lRowNumbers, 4).Text = .Item(1, 5)
                    lRowNumbers = lRowNumbers + 1
                    For i = 2 To wMaxSensorCount + 1
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0) & "/" & .Item(i, 1)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 2)
                        body.Cells(lRowNumbers, 2).Text = .Item(i, 3)
                        body.Cells(lRowNumbers, 3).Text = .Item(i, 4)
                        ' Column 4 is not copied from the grid. It shows language text 333 when
                        ' the sensor's bErrorHold is set and text 334 otherwise.
                        If sSensorTable(i - 2).bErrorHold = True Then
                            body.Cells(lRowNumbers, 4).Text = sLanguage(333)
                        Else
                            body.Cells(lRowNumbers, 4).Text = sLanguage(334)
                        End If
                        lRowNumbers = lRowNumbers + 1
                    Next i
                End With
                wPosY = wPosY + wMaxSensorCount + 6
            End If

            'Schalter
            If wMaxSwitchCount > 0 Then
                ' The same 60-line check is applied to the switches. When no break is needed, two
                ' blank rows are added instead so that the sections stay separated on the same
                ' page.
                If wPosY + wMaxSwitchCount + 6 > 60 Then
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                Else
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                End If
                fs = GetFontStyle(True, sDesktopFont.bItalic)
                body.Cells(lRowNumbers, 0).Text = tpSwitch.Text
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9

                ' In FlxSchalter the header is grid row 0 and data rows are 1 to count. The header
                ' joins its first two cells with a slash, while data rows join them with a space.
                With FlxSchalter
                    body.Cells(lRowNumbers, 0).Text = .Item(0, 0) & "/" & .Item(0, 1)
                    body.Cells(lRowNumbers, 1).Text = .Item(0, 2)
                    body.Cells(lRowNumbers, 2).Text = .Item(0, 3)
                    body.Cells(lRowNumbers, 3).Text = .Item(0, 4)
                    lRowNumbers = lRowNumbers + 1
                    For i = 1 To wMaxSwitchCount
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0) & " " & .Item(i, 1)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 2)
                        body.Cells(lRowNumbers, 2).Text = .Item(i, 3)
                        body.Cells(lRowNumbers, 3).Text = .Item(i, 4)
                        lRowNumbers = lRowNumbers + 1
                    Next i
                    wPosY = wPosY + wMaxSwitchCount + 6
                End With
            End If

            ' Analogeingänge
            If wMaxADChannelCount > 0 Then
                If wPosY + wMaxADChannelCount + 6 > 60 Then
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                Else
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                End If
                fs = GetFontStyle(True, sDesktopFont.bItalic)
                ' The analog input title spans three columns, unlike the sensor and switch titles,
                ' which stay in column 0.
                body.Cells(lRowNumbers, 0).Text = tpAI.Text
                body.Cells(lRowNumbers, 0).SpanCols = 3
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9

                ' The header is grid row 0. Each data row's combined value is spanned across
                ' columns 1 to 3 so that the joined text has room.
                With FlxADChannel
                    body.Cells(lRowNumbers, 0).Text = .Item(0, 0)
                    body.Cells(lRowNumbers, 1).Text = .Item(0, 1) & "/ " & .Item(0, 2)
                    lRowNumbers = lRowNumbers + 1
                    For i = 1 To wMaxADChannelCount
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 1) & " " & .Item(i, 2)
                        body.Cells(lRowNumbers, 1).SpanCols = 3
                        lRowNumbers = lRowNumbers + 1
                    Next i
                    wPosY = wPosY + wMaxADChannelCount + 6
                End With
            End If

            'Analogausgänge
            If wMaxDAChannelCount > 0 Then
                If wPosY + wMaxDAChannelCount + 6 > 60 Then
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                Else
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                End If
                fs = GetFontStyle(True, sDesktopFont.bItalic)
                body.Cells(lRowNumbers, 0).Text = tpAO.Text
                body.Cells(lRowNumbers, 0).SpanCols = 3
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9
                ' Analog output rows also use grid row 0 as the header, with data rows 1 to count
                ' in the same layout as the inputs.
                With flxDAChannel
                    body.Cells(lRowNumbers, 0).Text = .Item(0, 0)
                    body.Cells(lRowNumbers, 1).Text = .Item(0, 1) & "/" & .Item(0, 2)
                    body.Cells(lRowNumbers, 2).Text = .Item(0, 3)
                    body.Cells(lRowNumbers, 3).Text = .Item(0, 4)
                    lRowNumbers = lRowNumbers + 1
                    For i = 1 To wMaxDAChannelCount
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 1) & " " & .Item(i, 2)
                        body.Cells(lRowNumbers, 2).Text = .Item(i, 3)
                        ' Grid row i corresponds to sDAChannelTable(i - 1). Column 3 shows text
                        ' 333 for an inverted channel and 334 otherwise, instead of the grid cell.
                        If sDAChannelTable(i - 1).bInvers = True Then
                            body.Cells(lRowNumbers, 3).Text = sLanguage(333)
                        Else
                            body.Cells(lRowNumbers, 3).Text = sLanguage(334)
                        End If
                        lRowNumbers = lRowNumbers + 1
                    Next i
                    wPosY = wPosY + wMaxDAChannelCount + 6
                End With
            End If

            'Digitaleingänge
            If wMaxDIChannelCount > 0 Then
                If wPosY + wMaxDIChannelCount + 6 > 60 Then
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                Else
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                End If
                fs = GetFontStyle(True, sDesktopFont.bItalic)
                body.Cells(lRowNumbers, 0).Text = tpDI.Text
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9
                ' Digital inputs follow the analog input layout: header from grid row 0 and
                ' combined value text spanning columns 1 to 3.
                With FlxDigitalIn
                    body.Cells(lRowNumbers, 0).Text = .Item(0, 0)
                    body.Cells(lRowNumbers, 1).Text = .Item(0, 1) & "/" & .Item(0, 2)
                    lRowNumbers = lRowNumbers + 1
                    For i = 1 To wMaxDIChannelCount
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 1) & " " & .Item(i, 2)
                        body.Cells(lRowNumbers, 1).SpanCols = 3
                        lRowNumbers = lRowNumbers + 1
                    Next
                    wPosY = wPosY + wMaxDIChannelCount + 6
                End With
            End If

            'Digitalausgang
            If wMaxDOChannelCount > 0 Then
                If wPosY + wMaxDOChannelCount + 6 > 60 Then
                    body.Rows(lRowNumbers - 1).PageBreakBehavior = C1.C1Preview.PageBreakBehaviorEnum.After
                    wPosY = 0
                Else
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                    body.Cells(lRowNumbers, 0).Text = " "
                    body.Cells(lRowNumbers, 1).Text = " "
                    lRowNumbers = lRowNumbers + 1
                End If

                fs = GetFontStyle(True, sDesktopFont.bItalic)
                body.Cells(lRowNumbers, 0).Text = tptDo.Text
                body.Rows(lRowNumbers).Height = 10
                body.Cells(lRowNumbers, 0).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                lRowNumbers = lRowNumbers + 1

                body.Rows(lRowNumbers).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
                body.Rows(lRowNumbers).Height = 9
                With FlxDigitalOut
                    body.Cells(lRowNumbers, 0).Text = .Item(0, 0)
                    body.Cells(lRowNumbers, 1).Text = .Item(0, 1) & "/" & .Item(0, 2)
                    ' The header skips column 2 because each data row's combined value spans
                    ' columns 1 and 2.
                    body.Cells(lRowNumbers, 3).Text = .Item(0, 3)
                    body.Cells(lRowNumbers, 4).Text = .Item(0, 4)
                    lRowNumbers = lRowNumbers + 1
                    For i = 1 To wMaxDOChannelCount
                        body.Rows(lRowNumbers).Height = 4
                        body.Cells(lRowNumbers, 0).Text = .Item(i, 0)
                        body.Cells(lRowNumbers, 1).Text = .Item(i, 1) & " " & .Item(i, 2)
                        body.Cells(lRowNumbers, 1).SpanCols = 2
                        body.Cells(lRowNumbers, 3).Text = .Item(i, 3)
                        ' A non-empty range is passed through Hex, prefixed with "000" and given
                        ' to RightString with length 4. Hex needs a numeric value, so a
                        ' non-numeric range raises an exception that ends in the message box
                        ' below.
                        If sDOChannelTable(i - 1).sRange <> "" Then
                            body.Cells(lRowNumbers, 4).Text = RightString("000" & Hex(sDOChannelTable(i - 1).sRange), 4)
                        Else
                            ' An empty range is written as it stands, so the cell stays blank.
                            body.Cells(lRowNumbers, 4).Text = sDOChannelTable(i - 1).sRange
                        End If
                        lRowNumbers = lRowNumbers + 1
                    Next i
                    wPosY = wPosY + wMaxDOChannelCount + 6
                End With
            End If

            ' Cells were written by index as rows were added. Setting the count to the row counter
            ' fixes the table at exactly the rows written.
            body.Rows.Count = lRowNumbers
            ' The body is added only now, after all rows are filled. The second Generate then lays
            ' out the full document, including page breaks and footer tags.
            oPrnDoc.Body.Children.Add(body)
            oPrnDoc.Generate()
            wPosY = wPosY + lRowNumbers + wMaxDIChannelCount + 6

        Catch ex As Exception
            ' The full exception text is shown and the method returns normally. The document is
            ' left with whatever was built before the failure.
            MessageBox.Show(ex.ToString)
        Finally
            ' Runs on success and on failure, releasing the Graphics and the preview control
            ' created at the start.
            gr.Dispose()
            prevRep.Dispose()
        End Try
    End Sub


#End Region
End Class
