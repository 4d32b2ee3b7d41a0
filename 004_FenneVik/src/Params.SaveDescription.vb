' Builds a printable parameter description of the connected device with the C1 preview library,
' exports it to a file and opens that file. One function lays out a cover page of positioned texts
' and a logo, then a page header and footer used by the later pages, then one table per device
' mode with each parameter's number, name, description, level and range. Texts come from the
' German or English arrays below, from sLanguage and from sProperties. Parameters come from
' Kommunikation.sParams, filtered by each mode's number range and optionally by the user's
' selection. The shared sWaiting fields are set before generating and exporting so the
' LongOperation handlers can drive a progress bar.
Imports System.Globalization
Imports C1.Win
Imports C1.C1Preview
Imports System.Drawing.Printing

Partial Module Params

#Region "save description of params from device params"

  ''' <summary>
  ''' Returns True when the document was built, including when the file was locked and nothing was
  ''' written, and returns False only when an exception was thrown. With bSelectedOnly set, only the
  ''' numbers that GetSelectedNumbers returns for each mode are listed.
  ''' </summary>
  Function SaveDescriptionOfParamsToFile(ByVal sFileName As String, ByVal bSelectedOnly As Boolean) As Boolean
    ' Any exception in the layout, the export or the attribute lookup ends up in the Catch, which
    ' returns False without a message.
    Try

      ' Entries are read by position, 0 to 12, so this array and the English one must keep the
      ' same count and order. An empty entry, as at index 2 here, adds no country line to the
      ' address block.
      Dim sZalnenorDefinitions() As String = {"Motor- & Turbinenmanagement", "Elektrische Antriebe", "", "Telefon     +49(0)1234 5678-0", _
                                               "Telefax     +49(0)1234 5678-100", "E-Mail", "USt-ldNr.:  DE000000000", _
                                               "Digitale Positioniersysteme", "Antriebssystem für Elektroleichtfahrzeuge", "Digitale Drehzahlregler", _
                                               "Parameterbeschreibung", _
                                               "Alle Rechte vorbehalten.", _
                                               "Diese Druckschrift darf nicht vervielfältig oder an Dritte weitergegeben werden."}
      ' English counterpart of the array above, used for any language index other than 0.
      Dim sZalnenorDefinitionsEng() As String = {"Engine & Turbine Management", "Electric Drives", "Germany", "Phone       +49(0)1234 5678-0", _
                             "Fax           +49(0)1234 5678-100", "e-mail", "V.A.T. No:  DE000000000", _
                             "Digital Positioner Systems", "Drives for Light Electric Vehicles", "Digital Speed Governors", _
                             "Parameter Description", _
                             "All rights reserved.", _
                             "This publication may not be reproduced by any means whatsoever or passed on to any third parties."}
      Dim ThisPrintDocument As New C1PrintDocument
      ' Reused throughout as the current font style for each block, so each block sets it again
      ' before building its font.
      Dim sStyleItalic As FontStyle = FontStyle.Regular
      Dim sArrZalnenorDefinitions() As String
      Dim sStartLeftMargin As String = 0
      Dim sStartTopMargin As String = 0


      ' Index 0 selects the German texts and every other value selects the English ones.
      If wLanguageIndex = 0 Then
        sArrZalnenorDefinitions = sZalnenorDefinitions
      Else
        sArrZalnenorDefinitions = sZalnenorDefinitionsEng
      End If

      With ThisPrintDocument
        ' Clears the document first, then works in millimetres, so plain numeric widths such as
        ' the measured system-name width are taken as mm.
        .Clear()
        .DefaultUnit = UnitTypeEnum.Mm
        .ResolvedUnit = UnitTypeEnum.Mm

        ' set paper and layout
        .PageLayout.PageSettings.PaperKind = PaperKind.A4
        .PageLayout.PageSettings.Landscape = False
        PrintDocumentMargins(ThisPrintDocument, 5, sStartLeftMargin, sStartTopMargin)

        ' A separate first-page layout lets the cover page skip both header and footer and carry
        ' no border frame, while odd and even pages get the overlay below.
        .PageLayouts.FirstPage = New PageLayout
        .PageLayouts.OddPages = New PageLayout
        .PageLayouts.EvenPages = New PageLayout

        .PageLayouts.PrintFooterOnFirstPage = False
        .PageLayouts.PrintHeaderOnFirstPage = False
      End With

      ' Full-page rectangle with default borders, drawn as an overlay frame on every odd and even
      ' page.
      Dim olayout As New C1.C1Preview.RenderArea
      olayout.Width = "100%"
      olayout.Height = "100%"
      olayout.Style.Borders.All = C1.C1Preview.LineDef.Default
      ThisPrintDocument.PageLayouts.OddPages.Overlay = olayout
      ' Even pages get their own copy of the frame rather than sharing one render object with the
      ' odd pages.
      ThisPrintDocument.PageLayouts.EvenPages.Overlay = olayout.Clone


      ' This control exists only to get a Graphics for measuring the system-name text, and it is
      ' disposed right after that measurement.
      Dim ThisPrintPreviewControl As New C1.Win.C1Preview.C1PrintPreviewControl


      Dim g As Graphics = ThisPrintPreviewControl.CreateGraphics()
      Dim ImgPrint As New C1.C1Preview.RenderImage
      ImgPrint.Image = My.Resources.Logo_e_Zalnenor_RGB
      ImgPrint.X = "130mm" & sStartLeftMargin
      ImgPrint.Y = "30mm" & sStartTopMargin
      ImgPrint.Height = "20mm"
      ThisPrintDocument.Body.Children.Add(ImgPrint)

      'Textbox for company name
      sStyleItalic = GetFontStyle(True, sDesktopFont.bItalic, False, False)
      Dim oCompany As New C1.C1Preview.RenderText(ThisPrintDocument)
      oCompany.X = ImgPrint.X
      oCompany.Y = "55mm" & sStartTopMargin
      oCompany.Width = "60mm"
      oCompany.Style.WordWrap = True
      oCompany.Style.TextAlignHorz = AlignHorzEnum.Left
      Dim sTextForCompany As String = "Zalnenor GmbH & Co. KG" & vbNewLine

      ' eBike systems show the electric-drives line (entry 1), and every other system shows entry
      ' 0. The same choice is made again for the business line under the firm name.
      If sProperties.sSystemName.StartsWith("eBike") Then
        sTextForCompany &= sArrZalnenorDefinitions(1)
      Else
        sTextForCompany &= sArrZalnenorDefinitions(0)
      End If

      oCompany.Text = sTextForCompany
      oCompany.Style.FontBold = False
      oCompany.Style.Font = New System.Drawing.Font("Arial", 10, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)

      ThisPrintDocument.Body.Children.Add(oCompany)

      sStyleItalic = GetFontStyle(False, sDesktopFont.bItalic, False, False)

      'Textbox for company address
      Dim oAddress As New C1.C1Preview.RenderText(ThisPrintDocument)
      oAddress.X = ImgPrint.X
      oAddress.Y = "65mm" & sStartTopMargin
      oAddress.Width = "50mm"
      oAddress.Style.FontBold = True
      oAddress.Style.WordWrap = True
      Dim sTextForZalnenorAddress As String = "Musterstraße 1" & vbNewLine
      sTextForZalnenorAddress &= "D-12345 Musterstadt" & vbNewLine
      If Not sArrZalnenorDefinitions(2) = "" Then sTextForZalnenorAddress &= sArrZalnenorDefinitions(2) & vbNewLine
      oAddress.Text = sTextForZalnenorAddress
      oAddress.Style.Font = New System.Drawing.Font("Arial", 8, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      ThisPrintDocument.Body.Children.Add(oAddress)

      ' textbox for telefon, telefax, e-mail and website
      Dim oContact As New C1.C1Preview.RenderText(ThisPrintDocument)
      oContact.X = ImgPrint.X
      oContact.Y = "75mm" & sStartTopMargin
      oContact.Width = "50mm"
      oContact.Style.WordWrap = True
      Dim sTextTelAdress As String = sArrZalnenorDefinitions(3) & vbNewLine
      sTextTelAdress &= sArrZalnenorDefinitions(4) & vbNewLine
      sTextTelAdress &= sArrZalnenorDefinitions(5) & vbNewLine
      sTextTelAdress &= "www.company.example" & vbNewLine & vbNewLine & vbNewLine
      sTextTelAdress &= sArrZalnenorDefinitions(6)
      oContact.Text = sTextTelAdress
      oContact.Style.Font = New System.Drawing.Font("Arial", 8, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      ThisPrintDocument.Body.Children.Add(oContact)

      'e-mail address
      sStyleItalic = GetFontStyle(False, sDesktopFont.bItalic, True, False)
      Dim oEmail As New C1.C1Preview.RenderText(ThisPrintDocument)
      oEmail.X = "144mm" & sStartLeftMargin
      oEmail.Y = "82mm" & sStartTopMargin
      oEmail.Width = "47mm"
      oEmail.Style.WordWrap = True
      oEmail.Style.FontBold = True
      Dim sEmail As String = "info@company.example"
      oEmail.Text = sEmail
      oEmail.Style.Font = New System.Drawing.Font("Arial", 8, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oEmail.Style.TextColor = Drawing.Color.Blue
      ThisPrintDocument.Body.Children.Add(oEmail)

      'inserting circle
      sStyleItalic = GetFontStyle(False, sDesktopFont.bItalic, False, False)
      Dim oRegisteredMark As New C1.C1Preview.RenderText(ThisPrintDocument)
      oRegisteredMark.X = "127mm" & sStartLeftMargin
      oRegisteredMark.Y = "116mm" & sStartTopMargin
      oRegisteredMark.Text = "®"
      oRegisteredMark.Style.Font = New System.Drawing.Font(sFontTimesNR, 14, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oRegisteredMark.Style.FontBold = True
      ThisPrintDocument.Body.Children.Add(oRegisteredMark)

      'insert the name of the firm
      Dim oFirmName As New C1.C1Preview.RenderText(ThisPrintDocument)
      ' The firm name is centred on the page by its X expression and sits at a fixed height. The
      ' business line below is placed relative to it.
      oFirmName.Style.Font = New System.Drawing.Font(sFontTimesNR, 24, GetFontStyle(True, False, False, False), GraphicsUnit.Point, sDesktopFont.cCharset)
      oFirmName.Style.TextAlignHorz = AlignHorzEnum.Center
      oFirmName.Style.TextAlignVert = AlignVertEnum.Top
      oFirmName.Text = "ZALNENOR"
      oFirmName.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oFirmName.Y = "115mm" & sStartTopMargin
      ThisPrintDocument.Body.Children.Add(oFirmName)

      Dim oBusinessLine As New C1.C1Preview.RenderText(ThisPrintDocument)
      If sProperties.sSystemName.StartsWith("eBike") Then
        oBusinessLine.Text = sArrZalnenorDefinitions(1)
      Else
        oBusinessLine.Text = sArrZalnenorDefinitions(0)
      End If

      oBusinessLine.Style.Font = New System.Drawing.Font(sFontTimesNR, 16, GetFontStyle(True, False, False, False), GraphicsUnit.Point, sDesktopFont.cCharset)
      oBusinessLine.Style.TextAlignHorz = AlignHorzEnum.Center
      oBusinessLine.Style.TextAlignVert = AlignVertEnum.Top
      oBusinessLine.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oBusinessLine.Y = "prev.top + prev.height + 2mm"
      ThisPrintDocument.Body.Children.Add(oBusinessLine)

      ' The product line and the system name are built here but added to the body only after the
      ' system name has been measured.
      Dim oProductLine As New C1.C1Preview.RenderText(ThisPrintDocument)
      oProductLine.Style.Font = New System.Drawing.Font(sFontTimesNR, 24, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oProductLine.Style.FontBold = True
      oProductLine.Style.TextAlignHorz = AlignHorzEnum.Center
      oProductLine.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oProductLine.Y = "135mm" & sStartTopMargin

      Dim oSystemName As New C1.C1Preview.RenderText(ThisPrintDocument)
      oSystemName.Style.Font = New System.Drawing.Font(sFontTimesNR, 28, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oSystemName.Style.FontBold = True
      oSystemName.Style.Borders.All = LineDef.Default
      oSystemName.Style.TextAlignHorz = AlignHorzEnum.Center
      oSystemName.Style.BackColor = Drawing.Color.LightGray
      oSystemName.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oSystemName.Y = "155mm" & sStartTopMargin

      ' Positioners show entry 7 and only the type taken from the system name. eBikes show entry 8
      ' and all other systems entry 9, each with the full system name.
      If sProperties.sSystemName.StartsWith("Positioner") Then
        oProductLine.Text = sArrZalnenorDefinitions(7)
        ' When the name does not contain "Type", the system-name box keeps an empty text.
        If InStr(sProperties.sSystemName, "Type") Then
          ' Takes the text between "(Type" and the first ")". For "Positioner (Type 123)", "(Type"
          ' starts at 11, so the start is 16; ")" is at 20, so the length is 20 - 11 - 5 = 4,
          ' giving " 123". Trailing spaces are then appended.
          oSystemName.Text = sProperties.sSystemName.Substring(sProperties.sSystemName.IndexOf("(Type") + 5, sProperties.sSystemName.IndexOf(")") - sProperties.sSystemName.IndexOf("(Type") - 5) & "         "
        End If
      Else
        If sProperties.sSystemName.StartsWith("eBike") Then
          oProductLine.Text = sArrZalnenorDefinitions(8)
        Else
          oProductLine.Text = sArrZalnenorDefinitions(9)
        End If

        oSystemName.Text = sProperties.sSystemName
      End If
      ' Measuring in millimetres makes the width match the document's mm unit, so the grey
      ' bordered box fits the text.
      g.PageUnit = GraphicsUnit.Millimeter
      oSystemName.Width = g.MeasureString(oSystemName.Text, oSystemName.Style.Font).Width
      g.Dispose()
      ThisPrintPreviewControl.Dispose()
      ' Added after the width is set, in the same order as the other cover objects.
      ThisPrintDocument.Body.Children.Add(oProductLine)
      ThisPrintDocument.Body.Children.Add(oSystemName)

      Dim oDocumentTitle As New C1.C1Preview.RenderText(ThisPrintDocument)
      oDocumentTitle.Width = Unit.Auto
      oDocumentTitle.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oDocumentTitle.Y = "180mm" & sStartTopMargin
      oDocumentTitle.Text = sArrZalnenorDefinitions(10)
      oDocumentTitle.Style.Font = New System.Drawing.Font(sFontTimesNR, 24, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oDocumentTitle.Style.FontBold = True
      ThisPrintDocument.Body.Children.Add(oDocumentTitle)

      Dim oSoftwareVersion As New C1.C1Preview.RenderText(ThisPrintDocument)
      oSoftwareVersion.Width = Unit.Auto
      oSoftwareVersion.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oSoftwareVersion.Y = "195mm" & sStartTopMargin
      oSoftwareVersion.Text = "Software  " & sProperties.sSoftwareVersionName
      oSoftwareVersion.Style.Font = New System.Drawing.Font(sFontTimesNR, 24, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      oSoftwareVersion.Style.FontBold = True
      ThisPrintDocument.Body.Children.Add(oSoftwareVersion)

      Dim oCopyright As New C1.C1Preview.RenderText(ThisPrintDocument)
      oCopyright.Width = Unit.Auto
      oCopyright.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oCopyright.Y = "275mm" & sStartTopMargin
      ' The year is taken from the clock at generation time.
      oCopyright.Text = "Copyright " & System.DateTime.Now.Year.ToString & " by Zalnenor GmbH & Co. KG. " & sArrZalnenorDefinitions(11)
      oCopyright.Style.Font = New System.Drawing.Font(sFontTimesNR, 8, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      ThisPrintDocument.Body.Children.Add(oCopyright)

      Dim oReproductionNotice As New C1.C1Preview.RenderText(ThisPrintDocument)
      oReproductionNotice.Width = Unit.Auto
      oReproductionNotice.X = "page.width/2 - self.width/2" & sStartLeftMargin
      oReproductionNotice.Y = "278mm" & sStartTopMargin
      oReproductionNotice.Text = sArrZalnenorDefinitions(12)
      oReproductionNotice.Style.Font = New System.Drawing.Font(sFontTimesNR, 8, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
      ThisPrintDocument.Body.Children.Add(oReproductionNotice)


      ' fontBold is created inside the header block but also used later for each mode's title
      ' cell, so the header must be built before the mode loop.
      Dim fontBold As Font
      With ThisPrintDocument
        ' The page header table has a customer line in row 0, system name and software version in
        ' row 1, and an empty row 2 whose bottom border separates the header from the body.
        Dim tbl As New C1.C1Preview.RenderTable(ThisPrintDocument)

        sStyleItalic = GetFontStyle(True, sDesktopFont.bItalic, False, False)

        tbl.Style.TextAlignHorz = AlignHorzEnum.Center

        tbl.RowSizingMode = TableSizingModeEnum.Auto

        tbl.Rows.Count = 4

        ' apply some custom styling
        tbl.Rows(0).Style.Font = New System.Drawing.Font(Definitionen.sFontTimesNR, 18, sStyleItalic, GraphicsUnit.Point, Definitionen.sDesktopFont.cCharset)

        ' Spanning three columns lets the customer text use the whole header width.
        tbl.Cells(0, 0).Text = Customer.GetCustomerText()
        tbl.Cells(0, 0).SpanCols = 3
        tbl.Cells(0, 0).SpanRows = 1

        Dim paragraph1 As New C1.C1Preview.RenderParagraph

        sStyleItalic = GetFontStyle(False, sDesktopFont.bItalic, False, False)
        paragraph1.Style.Font = New System.Drawing.Font(sFontArial, 11, sStyleItalic, GraphicsUnit.Point, sDesktopFont.cCharset)
        ' Bold variant of the paragraph font, used for the labels before each colon.
        fontBold = New Font(paragraph1.Style.Font, FontStyle.Bold)

        paragraph1.Content.AddText(sLanguage(266), fontBold)
        paragraph1.Content.AddText(": " & sProperties.sSystemName)

        paragraph1.Content.AddText("  " & sLanguage(17), fontBold)
        paragraph1.Content.AddText(": " & sProperties.sSoftwareVersionName)
        paragraph1.Style.TextAlignHorz = AlignHorzEnum.Center
        ' A paragraph is used instead of plain text so bold labels and normal values can be mixed
        ' in one cell.
        tbl.Cells(1, 0).RenderObject = paragraph1
        tbl.Cells(1, 0).SpanCols = 3
        tbl.Cells(1, 0).SpanRows = 1

        tbl.Rows(2).Style.Font = New System.Drawing.Font(Definitionen.sFontArial, 11, sStyleItalic, GraphicsUnit.Point, Definitionen.sDesktopFont.cCharset)

        tbl.Cells(2, 0).Text = ""
        tbl.Cells(2, 0).SpanCols = 3
        tbl.Cells(2, 0).SpanRows = 1

        sStyleItalic = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)

        ' The table-wide Courier font applies wherever no row or cell font is set. Rows 0 and 2
        ' and the paragraph in row 1 set their own fonts.
        tbl.Style.Font = New System.Drawing.Font(Definitionen.sFontCourier, 9, sStyleItalic, GraphicsUnit.Point, Definitionen.sDesktopFont.cCharset)
        tbl.CellStyle.Padding.All = 1

        tbl.Rows(2).Style.Borders.Bottom = LineDef.Default

        ' Assigned to the document's page layout. The first-page layout above switches it off for
        ' the cover page.
        ThisPrintDocument.PageLayout.PageHeader = tbl
      End With

      With ThisPrintDocument
        ' The footer is a 2×2 grid: program name and current date/time on top, program info and
        ' the page counter below.
        Dim tbl As New C1.C1Preview.RenderTable(ThisPrintDocument)
        tbl.Rows.Count = 2
        tbl.Cols.Count = 2
        tbl.RowSizingMode = TableSizingModeEnum.Auto

        sStyleItalic = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)

        tbl.Style.Font = New System.Drawing.Font(Definitionen.sFontArial, 9, sStyleItalic, GraphicsUnit.Point, Definitionen.sDesktopFont.cCharset)

        tbl.Cells(0, 0).Text = "FenneVik"
        tbl.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Left
        tbl.Cells(0, 1).Text = Date.Now
        tbl.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Right
        tbl.Cells(1, 0).Text = ProgramInfo()
        tbl.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Left
        ' [PageNo] and [PageCount] are C1 tags that are replaced with the current page number and
        ' the total page count when the pages are rendered.
        tbl.Cells(1, 1).Text = sLanguage(335) & " [PageNo] / [PageCount]"
        tbl.Cells(1, 1).Style.TextAlignHorz = AlignHorzEnum.Right

        tbl.CellStyle.Padding.All = 1

        tbl.Style.WordWrap = True
        tbl.Rows(0).Style.TextAlignVert = AlignVertEnum.Center
        tbl.Rows(1).Style.TextAlignVert = AlignVertEnum.Center
        tbl.Style.Borders.Top = LineDef.Default

        ThisPrintDocument.PageLayout.PageFooter = tbl
      End With

      ' One pass per device mode, 0 to 3. Each mode with at least one matching parameter gets its
      ' own table starting on a new page.
      For iMode As Integer = 0 To 3
        With ThisPrintDocument
          Dim lRow As Integer, lCountLinesOfParamText As Integer, sParamText As String

          ' An empty array by default. When bSelectedOnly is False, the OrElse below never
          ' consults it.
          Dim iTempSelectedNumbers(-1) As Integer
          If bSelectedOnly Then
            iTempSelectedNumbers = GetSelectedNumbers(iMode)
          End If


          ' A parameter field appears only once: the entry whose number equals its field reference
          ' number stands for the whole field. Plain parameters always pass. Index 0 is no parameter.
          Dim sortedParams = From p As Kommunikation.Parameter In Kommunikation.sParams.Skip(1)
                      Where Not p.bParamField Or (p.bParamField And p.lNumber = p.lFieldRefNumber)

          ' A mode covers 1000 numbers from its base, so a base of 2000 takes 2000 through 2999.
          ' This is a deferred query: Count and every index below enumerate it again against
          ' sParams.
          Dim selectedParams = From p As Kommunikation.Parameter In sortedParams
                               Where p.lNumber >= Definitionen.sDeviceMode(iMode).wBaseNumber _
            And p.lNumber < (Definitionen.sDeviceMode(iMode).wBaseNumber + 1000) _
            And (bSelectedOnly = False OrElse iTempSelectedNumbers.Contains(p.lNumber))

          ' Modes without matching parameters add no table and no page.
          If Not selectedParams Is Nothing AndAlso selectedParams.Count() > 0 Then
            sStyleItalic = GetFontStyle(True, False, False, False)
            Dim tbl As New C1.C1Preview.RenderTable(ThisPrintDocument)
            ' Column 0 holds the number, columns 1 and 2 hold the name and the level/range label
            ' and value, and column 3 holds the description. The widths add up to 100%.
            tbl.Cols(0).Width = "15%"
            tbl.Cols(1).Width = "10%"
            tbl.Cols(2).Width = "25%"
            tbl.Cols(3).Width = "50%"
            tbl.Style.TextAlignHorz = AlignHorzEnum.Center

            tbl.Style.Font = New Font(sFontTimesNR, 11, sStyleItalic, GraphicsUnit.Point, Definitionen.sDesktopFont.cCharset)
            tbl.Cols(0).Style.TextAlignHorz = AlignHorzEnum.Center
            tbl.Cols(1).Style.TextAlignHorz = AlignHorzEnum.Left
            tbl.Cols(2).Style.TextAlignHorz = AlignHorzEnum.Right
            tbl.Cols(3).Style.TextAlignHorz = AlignHorzEnum.Left
            tbl.Cols(2).CellStyle.Padding.Left = 5
            tbl.Cols(2).CellStyle.Padding.Right = 5

            ' Mode titles come from language entries 3 to 6, in the same order as iMode.
            Dim arrDev() As String = {sLanguage(3), sLanguage(4), sLanguage(5), sLanguage(6)}
            tbl.Cells(0, 1).Text = arrDev(iMode)
            tbl.Cells(0, 1).Style.Font = fontBold
            ' The large left padding moves the mode title in from the start of its three merged
            ' columns.
            tbl.Cells(0, 1).CellStyle.Padding.Left = 55
            tbl.Cells(0, 1).CellStyle.Padding.Top = 2
            tbl.Cells(0, 1).CellStyle.Padding.Bottom = 2
            tbl.Cells(0, 1).SpanCols = 3
            tbl.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Left
            tbl.Rows(0).Style.Borders.Bottom = LineDef.Default
            ' Row 1 holds the column headings.
            tbl.Cells(1, 0).Text = sLanguage(548)
            tbl.Cells(1, 1).Text = sLanguage(549)
            tbl.Cells(1, 1).Style.FontBold = True
            tbl.Cells(1, 3).Text = sLanguage(112)

            tbl.Rows(1).Style.Borders.Bottom = LineDef.Default
            ' Rows 0 and 1 form a group that repeats at the top of every page the table runs onto.
            tbl.RowGroups(0, 2).PageHeader = True
            tbl.RowSizingMode = TableSizingModeEnum.Auto

            ' Parameter blocks start after the two heading rows.
            lRow = 2

            ' Each parameter fills a block of lSpanset rows. The first row holds the number, name
            ' and description, the second the level, the third the range, and any further rows
            ' give the description room.
            For lParamIndex As Integer = 0 To selectedParams.Count - 1
              sParamText = modParamDescription.GetParamDescription(selectedParams(lParamIndex).lNumber, False, True)
              ' Counts the line breaks by how much the text shrinks when they are removed. For
              ' "a", CRLF, "b", CRLF, "c" the length falls from 7 to 3, and 4 / 2 gives 2 breaks,
              ' so the text has 3 lines.
              lCountLinesOfParamText = (sParamText.Length - sParamText.Replace(Environment.NewLine, String.Empty).Length) / Environment.NewLine.Length
              Dim lSpanset As Integer
              ' A block is at least 3 rows, for number, level and range. A description with 4
              ' breaks has 5 lines and gets a 5-row block.
              If lCountLinesOfParamText + 1 <= 3 Then
                lSpanset = 3
              Else
                lSpanset = lCountLinesOfParamText + 1
              End If
              tbl.Rows(lRow).Style.Borders.Top = New LineDef
              tbl.Rows(lRow).CellStyle.Padding.Top = 1

              tbl.Cells(lRow, 0).Style.FontBold = True
              tbl.Cells(lRow, 0).Style.TextAlignHorz = AlignHorzEnum.Center

              ' A parameter field is listed once, by the number of its reference entry followed by
              ' the field label from sLanguage.
              tbl.Cells(lRow, 0).Text = If(selectedParams(lParamIndex).bParamField, selectedParams(lParamIndex).lNumber & " " & sLanguage(2166), selectedParams(lParamIndex).lNumber)
              tbl.Cells(lRow, 1).Style.FontBold = True
              tbl.Cells(lRow, 1).SpanCols = 2
              ' For fields, "(0)" in the name becomes "(x)" so the row stands for every element,
              ' as in "Gain(0)" shown as "Gain(x)".
              tbl.Cells(lRow, 1).Text = If(selectedParams(lParamIndex).bParamField, selectedParams(lParamIndex).sName.Replace("(0)", "(x)"), selectedParams(lParamIndex).sName)
              tbl.Cells(lRow, 3).Style.FontBold = False
              ' The description spans the whole block, so a long text makes the block taller
              ' instead of overflowing.
              tbl.Cells(lRow, 3).SpanRows = lSpanset
              tbl.Cells(lRow, 3).Style.TextAlignHorz = AlignHorzEnum.Justify
              tbl.Cells(lRow, 3).Text = sParamText
              tbl.Cells(lRow, 3).CellStyle.Padding.Right = 5
              ' Keeps a parameter's block on one page unless it is too large to fit on one.
              tbl.RowGroups(lRow, lSpanset).SplitBehavior = SplitBehaviorEnum.SplitIfLarge

              ' Second row of the block: level label and the parameter's level.
              lRow += 1

              tbl.Cells(lRow, 1).Style.FontBold = False

              tbl.Cells(lRow, 1).Text = sLanguage(553)
              tbl.Cells(lRow, 2).Style.FontBold = False
              tbl.Cells(lRow, 2).Text = selectedParams(lParamIndex).wLevel

              ' Third row of the block: range label, then the trimmed range text and the unit.
              lRow += 1

              tbl.Cells(lRow, 1).Style.FontBold = False

              tbl.Cells(lRow, 1).Text = sLanguage(552)
              tbl.Cells(lRow, 2).Style.FontBold = False
              tbl.Cells(lRow, 2).Text = selectedParams(lParamIndex).sParNameRange.Trim & " " & selectedParams(lParamIndex).sOriginalUnit
              ' Draws the closing border under the last row of the block. With a block starting at
              ' row 2 and 5 rows, lRow is 4 here, so the border goes under row 4 + 5 - 3 = 6.
              tbl.Rows(lRow + lSpanset - 3).Style.Borders.Bottom = New LineDef
              ' Moves to the first row after the block: 4 + 5 - 2 = 7 in the same example, or 5
              ' for a 3-row block.
              lRow = lRow + lSpanset - 2
            Next lParamIndex

            ' Each mode table starts a new page, which also keeps the first table off the cover
            ' page.
            tbl.BreakBefore = BreakEnum.Page

            .Body.Children.Add(tbl)
          End If
        End With
      Next

      ' The company of the program's assembly (My/AssemblyInfo.vb).
      ThisPrintDocument.DocumentInfo.Company = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCompanyAttribute), False)(0).Company
      ' Indexing element 0 throws when the assembly carries no company attribute, and the Catch
      ' then returns False.
      ThisPrintDocument.DocumentInfo.Creator = ThisPrintDocument.DocumentInfo.Company

      ' Preparing for progress bar handling during export and first run

      sWaiting.lBytesForProgressBar = 100
      ' The progress fields are reset here before generation, so the LongOperation handlers start
      ' from zero.
      sWaiting.bReceiveProgressBar = True
      sWaiting.lProgressBytesCount = 0

      ' Uses the export provider at index 1 of the document's list. The output format therefore
      ' depends on that list's order, not on the file name.
      Dim oExporter As C1.C1Preview.Export.Exporter = ThisPrintDocument.ExportProviders(1).NewExporter

      ' Both the exporter and the document report long operations to the same handler, so one
      ' progress bar covers generation and export.
      AddHandler oExporter.LongOperation, AddressOf ExportInProgress
      AddHandler ThisPrintDocument.LongOperation, AddressOf ExportInProgress
      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

      ' Generation must finish before the page numbers are read for the export range below.
      ThisPrintDocument.Generate()

      Dim dlg As CultureInfo = Nothing
      oExporter.ShowOptions = False

      If oExporter.ShowOptions = True Then
        dlg = ChangeLanguageForThirdPartyForms()
      End If

      ' Exports every generated page, from the first to the last page number.
      oExporter.Range = New C1.C1Preview.OutputRange(ThisPrintDocument.Pages.MinPageNo, ThisPrintDocument.Pages.MaxPageNo)

      ' Preparing the progress bar
      oExporter.Document = ThisPrintDocument.Document
      ' Carries the company and creator set above into the exported file.
      oExporter.DocumentInfo = ThisPrintDocument.DocumentInfo

      ' The progress state is reset again, now with the export message, since generation has
      ' already advanced it.
      sWaiting.sMessage = sLanguage(2047)
      sWaiting.lBytesForProgressBar = 100
      sWaiting.bReceiveProgressBar = True
      sWaiting.lProgressBytesCount = 0
      'End of preparation

      If CheckFileLocked(sFileName) Then
        ' The language text's "xxx" is replaced with the file name. No export happens, but the
        ' function still returns True.
        NORROLIXMsgBox(sLanguage(1074).Replace("xxx", sFileName), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(20), -1)
      Else
        oExporter.Export(sFileName)

        ' Opens the exported file with the application the shell associates with its file type.
        System.Diagnostics.Process.Start(sFileName)
      End If

      RestoreAfterChangeLanguage(dlg)

      Return True
    Catch ex As Exception
      ' Callers learn of a failure only through this return value.
      Return False
    Finally
      ' Runs on both the success and the failure path, so the wait cursor set before generation is
      ' always cleared.
      System.Windows.Forms.Cursor.Current = Cursors.Default
    End Try

  End Function

#End Region

End Module
