' Shows a prepared print document in a preview form and lets the user print it, choose a printer
' and its options, export it to a file, or edit a description line printed in the page layout. The
' constructors store the document, where the description goes and the starting text. On load,
' Print configures the preview control and inserts custom toolbar items, and SetLanguageText then
' names them. Every custom button routes to tlsCmd_Click, which picks its action by matching the
' button's Name against the same language strings. AddDescription writes the description into a
' header, footer or body table and adjusts the overlay. On close, the description is written back
' to the shared global so the next print form starts with it.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Preview
Imports C1.C1Preview
Imports C1.C1Preview.Export
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.IO

Friend Class frmPrint
    Inherits Form
    ''' <summary>
    ''' Chooses the table that receives the description in AddDescription: 0 for the page header, 1
    ''' for the page footer, and any other value for the body child named "table_info".
    ''' </summary>
    Private iTableInfo As Short
    ''' <summary>
    ''' Row index of the description cell; AddDescription writes to column 0 of this row and shows
    ''' or hides the row.
    ''' </summary>
    Private iRowNum As Integer
    ''' <summary>
    ''' Appended to the localized window title in SetLanguageText.
    ''' </summary>
    Private sCaptionForm As String

    Private oPrnDoc As C1PrintDocument
    Private tlsLbl As ToolStripLabel
    Private tlsCmdFileSave As ToolStripButton
    Private tlsCmdPrnOpt As ToolStripButton
    Private tlsCmb As ToolStripComboBox
    Private tlsCmdPrnt As ToolStripButton
    Private tlsCmdComm As ToolStripButton
    Private sLastExtension As String

    ''' <summary>
    ''' Default length limit for the description, used unless the six-argument constructor supplies
    ''' another.
    ''' </summary>
    Private Const kMaxLenghtDescription As Short = 150

	''' <summary>
	''' Backing field for sDescription; assign through the property so that the length limit is
	''' applied.
	''' </summary>
	Private Description As String
    Private lMaxLenghtDescription As Integer

    Private Property sDescription As String
        Get
            Return Description
        End Get
        Set(value As String)
            ' Callers must not assign Nothing, because Length would throw. Text longer than the
            ' limit is cut to its first lMaxLenghtDescription characters, so 200 characters at
            ' a limit of 150 keep 150.
            If value.Length > lMaxLenghtDescription Then
                Description = value.Substring(0, lMaxLenghtDescription)
            Else
                Description = value
            End If
        End Set
    End Property

    ' Constructor
    Public Sub New(_oPrnDoc As C1PrintDocument, _iTableInfo As Short, _iRowNum As Integer)
		' The limit must be set before sDescription is assigned, because the property setter
		' truncates against lMaxLenghtDescription.
		MyBase.New()
        oPrnDoc = _oPrnDoc
        iTableInfo = _iTableInfo
        iRowNum = _iRowNum
        sCaptionForm = String.Empty
        lMaxLenghtDescription = kMaxLenghtDescription

        sDescription = sCommentarForPrintForm
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Public Sub New(_oPrnDoc As C1PrintDocument, _iTableInfo As Short, _iRowNum As Integer, _sCaptionForm As String)
        ' Chains to the base constructor, which has already loaded the shared description. Setting
        ' it again here repeats the same value.
        Me.New(_oPrnDoc, _iTableInfo, _iRowNum)
        sCaptionForm = _sCaptionForm

        sDescription = sCommentarForPrintForm
    End Sub

    Public Sub New(_oPrnDoc As C1PrintDocument, _iTableInfo As Short, _iRowNum As Integer, _sCaptionForm As String, sDescription As String)
        ' The description passed in overrides the shared one. Nothing or an empty string falls
        ' back to sCommentarForPrintForm.
        Me.New(_oPrnDoc, _iTableInfo, _iRowNum, _sCaptionForm)

        If String.IsNullOrEmpty(sDescription) Then
            Me.sDescription = sCommentarForPrintForm
        Else
            Me.sDescription = sDescription
        End If
    End Sub

    Public Sub New(_oPrnDoc As C1PrintDocument, _iTableInfo As Short, _iRowNum As Integer, _sCaptionForm As String, sDescription As String, lDescriptionLengthMax As Integer)
        ' The chained constructors have already truncated the description at the default 150. The
        ' text is therefore assigned again after the new limit is set. With a limit of 200 and a
        ' 180-character text, the first pass keeps 150 and this pass keeps all 180.
        Me.New(_oPrnDoc, _iTableInfo, _iRowNum, _sCaptionForm, sDescription)

        lMaxLenghtDescription = lDescriptionLengthMax

        If String.IsNullOrEmpty(sDescription) Then
            Me.sDescription = sCommentarForPrintForm
        Else
            Me.sDescription = sDescription
        End If
    End Sub

    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The help file is assigned each time the form becomes visible, not only once at
        ' construction.
        If Me.Visible Then HelpProvider1.HelpNamespace = sHelpFile
    End Sub

    ' Beim Laden des Formulars
    Private Sub frmPrintDescription_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Dim bReturn As Boolean = True
        ' IniLoadPos returns False when no saved position was restored. Only then is the form
        ' placed relative to the main window.
        bReturn = IniLoadPos(Me, "PrintForm")
        Me.BringToFront()

        If bReturn = False Then
            ' Centres the form horizontally over the main form and places it one third of the way
            ' down. For example, a main form at Left 100 and Width 1000 with this form 600 wide
            ' gives Left 300.
            Me.Left = CInt(gfrmMain.Left + (gfrmMain.Width - Me.Width) / 2)
            Me.Top = CInt(gfrmMain.Top + (gfrmMain.Height - Me.Height) / 3)

            Me.MinimumSize = New Size(CInt(Me.Width / 2), CInt(Me.Height / 2))
        End If

        ' Print must run before SetLanguageText, because it creates the toolbar items that
        ' SetLanguageText names and labels.
        Print()
        SetLanguageText()
    End Sub

    Private Sub Print()
        Dim oGraph As System.Drawing.Graphics
        Dim i, nr As Integer

        oGraph = Me.oPrnPrevCntl.CreateGraphics()

        ' Disabling these providers also drops them from the save dialog filter, because the
        ' export branch in tlsCmd_Click lists only enabled options.
        For i = 0 To oPrnPrevCntl.ExportOptions.Count - 1
            'IF dateprovider causes no error during program start up
            If (TypeOf oPrnPrevCntl.ExportOptions(i).ExportProvider Is C1dExportProvider) _
                Or (TypeOf oPrnPrevCntl.ExportOptions(i).ExportProvider Is C1dbExportProvider) _
                Or (TypeOf oPrnPrevCntl.ExportOptions(i).ExportProvider Is C1dxExportProvider) _
                Or (TypeOf oPrnPrevCntl.ExportOptions(i).ExportProvider Is C1mdxExportProvider) _
                Or (TypeOf oPrnPrevCntl.ExportOptions(i).ExportProvider Is XpsExportProvider) Then

                oPrnPrevCntl.ExportOptions(i).Enabled = False
            End If
        Next

        Dim exopt As ImagesOptionsForm = New ImagesOptionsForm()

        'Turn off toolbars that are not supported
        oPrnPrevCntl.ToolBars.Page.Visible = False
        oPrnPrevCntl.ToolBars.Text.Visible = False
        oPrnPrevCntl.ToolBars.Search.Visible = False
        oPrnPrevCntl.NavigationPanelVisible = False
        oPrnPrevCntl.ToolBars.File.Open.Visible = False
        oPrnPrevCntl.ToolBars.File.Print.Visible = False
        oPrnPrevCntl.ToolBars.File.Reflow.Visible = False
        oPrnPrevCntl.ToolBars.File.Save.Visible = False
        oPrnPrevCntl.ToolBars.File.PageSetup.Visible = False
        oPrnPrevCntl.Dock = DockStyle.Fill

        ' Clearing the document before assigning it makes the control reload it, even if the same
        ' document was already attached.
        oPrnPrevCntl.Document = Nothing
        oPrnPrevCntl.Document = oPrnDoc

        oPrnPrevCntl.PreviewPane.PrinterSettings = New Drawing.Printing.PrinterSettings
        ' This page range is what the Print button later passes as the OutputRange, so by default
        ' the whole document is printed.
        oPrnPrevCntl.PreviewPane.PrinterSettings.FromPage = 1
        oPrnPrevCntl.PreviewPane.PrinterSettings.ToPage = oPrnDoc.Pages.Count

        tlsLbl = New ToolStripLabel
        tlsCmdFileSave = New ToolStripButton
        tlsCmdPrnOpt = New ToolStripButton
        tlsCmb = New ToolStripComboBox
        tlsCmdPrnt = New ToolStripButton
        tlsCmdComm = New ToolStripButton

        tlsCmb.AutoSize = False
        ' The combo width grows to fit the widest printer name. Each pass keeps the larger of the
        ' current width and the measured text width plus 5 pixels.
        For nr = 0 To Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            tlsCmb.Items.Add(Drawing.Printing.PrinterSettings.InstalledPrinters(nr))
            tlsCmb.Width = CInt(Math.Max(CSng(tlsCmb.Width), oGraph.MeasureString(tlsCmb.Items(nr).ToString(), tlsCmb.Font).Width + 5))
        Next nr
        ' The Graphics object was only needed for measuring text and is released here.
        oGraph.Dispose()

        tlsCmb.DropDownStyle = ComboBoxStyle.DropDownList
        ' With DropDownList style, setting Text selects the matching printer entry. The change
        ' handler is attached only afterwards, so this initial selection does not trigger it.
        tlsCmb.Text = oPrnPrevCntl.PreviewPane.PrinterSettings.DefaultPageSettings.PrinterSettings.PrinterName
        AddHandler tlsCmb.SelectedIndexChanged, AddressOf tlsCmb_SelectedIndexChanged

        tlsCmdPrnOpt.DisplayStyle = ToolStripItemDisplayStyle.Text
        AddHandler tlsCmdPrnOpt.Click, AddressOf tlsCmd_Click

        tlsCmdPrnt.DisplayStyle = ToolStripItemDisplayStyle.Image
        tlsCmdPrnt.Image = oPrnPrevCntl.ToolBars.File.Print.Image
        AddHandler tlsCmdPrnt.Click, AddressOf tlsCmd_Click

        tlsCmdFileSave.Image = oPrnPrevCntl.ToolBars.File.Save.Image
        tlsCmdFileSave.DisplayStyle = ToolStripItemDisplayStyle.Image
        AddHandler tlsCmdFileSave.Click, AddressOf tlsCmd_Click

        tlsCmdComm.DisplayStyle = ToolStripItemDisplayStyle.Text
        tlsCmdComm.Tag = ""
        AddHandler tlsCmdComm.Click, AddressOf tlsCmd_Click

        ' Item positions matter: tlsCmd_Click refers to the printer combo as Items(1) of this tool
        ' strip when it updates it after the options dialog.
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Insert(0, tlsLbl)
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Insert(1, tlsCmb)
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Insert(2, tlsCmdPrnOpt)
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Insert(3, tlsCmdFileSave)
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Insert(4, tlsCmdPrnt)

        ' The comment button is added at the end of the tool strip rather than inserted at the
        ' front with the other items.
        oPrnPrevCntl.ToolBars.File.ToolStrip.Items.Add(tlsCmdComm)
    End Sub

    Private Sub tlsCmb_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        Dim cmb As ToolStripComboBox
        Dim tool As ToolStrip

        If (TypeOf sender Is ToolStripComboBox) Then
            cmb = CType(sender, ToolStripComboBox)
            ' The preview control is reached by walking up from the tool strip to its panel and
            ' then to the panel's parent. This relies on the toolbar staying hosted directly in
            ' the preview control.
            tool = cmb.Owner
            Dim ctlStrip = CType(tool.Parent, ToolStripPanel)
            Dim preview = CType(ctlStrip.Parent, C1PrintPreviewControl)


            'To avoid static mode 
            If (cmb.SelectedIndex <> -1) Then
                ' SelectedIndex is -1 when nothing is selected. The printer name is changed only
                ' for a real selection.
                preview.PreviewPane.PrinterSettings.PrinterName = cmb.Text
            End If
        End If
    End Sub

    Private Sub tlsCmd_Click(sender As Object, e As System.EventArgs)
        Dim cmd As ToolStripButton
        Dim tool As ToolStrip
        Dim pd As PrintDialog = New PrintDialog

        If (TypeOf sender Is ToolStripButton) Then
            cmd = CType(sender, ToolStripButton)
            tool = cmd.Owner
            Dim ctlStrip = CType(tool.Parent, ToolStripPanel)
            Dim preview = CType(ctlStrip.Parent, C1PrintPreviewControl)
            Dim doc = CType(preview.Document, C1PrintDocument)
            Dim objParent = preview.ParentForm

            ' The dialog shares the preview's PrinterSettings object, so choices made in the
            ' dialog apply to those settings directly.
            pd.PrinterSettings = preview.PreviewPane.PrinterSettings
            pd.AllowCurrentPage = True
            pd.AllowSomePages = True

            ' Dispatch depends on button Names assigned in SetLanguageText from the same language
            ' entries. Unmatched names exit without any action.
            Select Case cmd.Name
                Case sLanguage(157).Trim()
                    Try
                        doc.Print(preview.PreviewPane.PrinterSettings, New OutputRange(preview.PreviewPane.PrinterSettings.FromPage,
                                                                                       preview.PreviewPane.PrinterSettings.ToPage), True)
                    Catch ex As Exception
                        NORROLIXMsgBox(sLanguage(18) + ": " + sLanguage(19) + ": " + CStr(Err.Number) + vbCrLf + Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(20), -1)
                    End Try
                Case sLanguage(817).Trim()
                    If pd.ShowDialog() = DialogResult.OK Then
                        ' Setting the combo text selects the matching printer, which raises
                        ' tlsCmb_SelectedIndexChanged and updates the preview printer name.
                        preview.ToolBars.File.ToolStrip.Items(1).Text = pd.PrinterSettings.PrinterName

                        'if the paper size changed to A4 or A3 add the description again
                        If doc.PageLayout.PageSettings.PaperKind <> pd.PrinterSettings.DefaultPageSettings.PaperSize.RawKind Then
                            If pd.PrinterSettings.DefaultPageSettings.PaperSize.Kind = Printing.PaperKind.A4 Or
                                pd.PrinterSettings.DefaultPageSettings.PaperSize.Kind = Printing.PaperKind.A3 Then
                                AddDescription(sDescription)
                            End If
                        End If

                        preview.PreviewPane.PrinterSettings = pd.PrinterSettings
                    End If
                Case sLanguage(159).Trim()
                    ' The description is passed ByRef and changes only if the user confirms with
                    ' OK. AddDescription then writes the current value into the layout either way.
                    GetNewDescription(sLanguage(157), sDescription, objParent)
                    AddDescription(sDescription)
                Case sLanguage(172).Trim()
                    Dim dlg As SaveFileDialog = New SaveFileDialog
                    Dim objDummyForm As DummyForm = New DummyForm             ' dummy form, that wraps the native dialog to use LoadIni function
                    With dlg
                        Dim sExtension As String = String.Empty
                        Dim strFilter As New StringBuilder
                        ' Clears the dialog's filter before the list is rebuilt. If no export
                        ' option is enabled, the filter stays empty.
                        .Filter = sExtension

                        Dim indx As Integer = 0

                        For b As Integer = 0 To preview.ExportOptions.Count - 1
                            If preview.ExportOptions(b).Enabled Then
                                sExtension = preview.ExportOptions(b).ExportProvider.DefaultExtension

                                ' FilterIndex is 1-based and counts only enabled options. For
                                ' example, with PDF and RTF enabled and a previous file "a.rtf",
                                ' it becomes 2.
                                If "." + sExtension = Path.GetExtension(sFileDlg(23).sFileName) Then
                                    dlg.FilterIndex = indx + 1
                                End If

                                strFilter.Append(preview.ExportOptions(b).ExportProvider.FormatName + " (*." + sExtension + ")|*." + sExtension + "|")

                                indx += 1
                            End If
                        Next b

                        If (Not String.IsNullOrEmpty(strFilter.ToString())) Then
                            ' Each entry ends with "|", so the trailing separator is removed to
                            ' leave a well-formed filter such as "PDF (*.pdf)|*.pdf|RTF
                            ' (*.rtf)|*.rtf".
                            dlg.Filter = strFilter.ToString().Remove(strFilter.ToString().Length - 1, 1)
                        End If

                        dlg.FileName = sFileDlg(23).sFileName
                        dlg.InitialDirectory = sFileDlg(23).sPath

                        ' The dummy form hosts the dialog so its position can be loaded from the
                        ' ini file. SaveiniDialog stores that position on both the OK and the
                        ' cancel branch.
                        If .ShowDialog(LoadiniDialog(objDummyForm, dlg.Title)) = DialogResult.OK Then

                            'update directory and filename from dialog
                            sFileDlg(23).sPath = GetPath(dlg.FileName)
                            sFileDlg(23).sFileName = GetFilename(dlg.FileName)
                            SaveiniDialog(objDummyForm)

                            ' Strips the dot from the saved file's extension, so "report.pdf"
                            ' gives "pdf", which is the key used to look up the export provider.
                            Dim cFormat As String = Path.GetExtension(sFileDlg(23).sFileName).Remove(0, 1)

                            Dim provider As ExportProvider = doc.ExportProviders(cFormat)
                            Dim oExporter As Exporter = provider.NewExporter
                            oExporter.Document = preview.Document
                            ' The progress bar is reset and shown before export. ExportInProgress
                            ' then advances it through the exporter's LongOperation event.
                            preview.PreviewProgressBar.Value = preview.PreviewProgressBar.Minimum
                            preview.PreviewProgressBar.Visible = True
                            preview.PreviewPane.UseWaitCursor = True

                            AddHandler oExporter.LongOperation, AddressOf ExportInProgress

                            Dim CurRegionalSettings As Globalization.CultureInfo = Nothing

                            ' A single-page document is written through a stream, and image
                            ' formats skip the options dialog. Multi-page documents always show
                            ' the options dialog and export by file name.
                            If doc.Pages.Count = 1 Then
                                Using outputObject = New System.IO.FileStream(.FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)

                                    If ContainsOfAny(cFormat, "jpg", "tiff", "gif", "bmp", "png") Then
                                        oExporter.ShowOptions = False
                                    Else
                                        'Export options form
                                        CurRegionalSettings = ChangeLanguageForThirdPartyForms()
                                        oExporter.ShowOptions = True
                                    End If

                                    oExporter.Export(outputObject)
                                    outputObject.Close()
                                End Using
                            Else
                                'Export options form
                                CurRegionalSettings = ChangeLanguageForThirdPartyForms()
                                oExporter.ShowOptions = True
                                oExporter.Export(.FileName)
                            End If

                            ' Runs on both export paths. On the single-page image path
                            ' CurRegionalSettings is still Nothing here.
                            RestoreAfterChangeLanguage(CurRegionalSettings)

                            preview.PreviewProgressBar.Value = preview.PreviewProgressBar.Maximum
                            preview.PreviewPane.UseWaitCursor = False
                            preview.PreviewProgressBar.Visible = False
                        Else
                            'update directory and filename from dialog
                            SaveiniDialog(objDummyForm)
                        End If
                    End With

                Case Else : Exit Sub
            End Select
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Writes the description into the chosen table cell and, when the layout overlay contains a
    ''' named polygon or vertical line, moves its top edge to make room. Afterwards the document is
    ''' reflowed, or reassigned to the preview when the body table is used.
    ''' </summary>
    Private Sub AddDescription(sDescription As String)
        Try
            Dim eFontStyle As FontStyle
            Dim tbl As RenderTable = New RenderTable()
            Dim tblFirstPage As RenderTable = New RenderTable
            Dim isFirstPage As Boolean = False
            Dim bAddRow As Boolean = True
            Dim iWidth As Integer
            Dim iHeight As Integer

            ' undo the fontstyle bold
            eFontStyle = FontStyle.Regular

            'selects the width in accordance with orientation
            If oPrnDoc.PageLayout.PageSettings.Landscape Then
                ' Uses the sheet's width and height, 210 by 297, swapped when the page is
                ' landscape. These values position the overlay shapes.
                iWidth = 297
                iHeight = 210
            Else
                iWidth = 210
                iHeight = 297
            End If

            Dim rectpoly As RenderObject = Nothing
            Dim line As RenderObject = Nothing

            'select the polygon and the line for the overlay
            If oPrnDoc.PageLayout.Overlay IsNot Nothing Then
                ' The overlay is looked up by name to decide which shape exists. The shape itself
                ' is then taken as the overlay's first child.
                rectpoly = oPrnDoc.PageLayout.Overlay.Children.FindByName("rpoly")
                line = oPrnDoc.PageLayout.Overlay.Children.FindByName("vline")
            End If

            If rectpoly IsNot Nothing Then
                Dim poly As RenderPolygon = New RenderPolygon()
                poly = CType(oPrnDoc.PageLayout.Overlay.Children.Item(0), RenderPolygon)
                Dim heightpoly As Short

                If sDescription <> "" Then
                    ' The horizontal rule of the polygon sits at 21 when a description is present
                    ' and at 16 when it is not, which leaves room for the extra header row.
                    heightpoly = 21
                Else
                    heightpoly = 16
                End If

                Dim bottomy As Short = CShort(iHeight - 22)
                Dim lenghttbl As Short

                'calculate table lenght
                'change the lenght of the polygon in accordance with orientation
                If oPrnDoc.Body.Children.FindByName("table") IsNot Nothing Then
                    ' In portrait with a body child named "table", the second divider is at 140;
                    ' without that child it is at 138. In both cases the first divider is at 70.
                    lenghttbl = CShort(2 * iWidth / 3)
                Else
                    lenghttbl = CShort(2 * iWidth / 3 - 2)
                End If

                ' The points trace the horizontal rule from the left edge to the right edge. At
                ' each of the two dividers the path drops to bottomy and returns, which draws two
                ' vertical lines. In portrait, bottomy is 297 - 22 = 275.
                poly.Line.Points = New UnitPoint() {
                    New UnitPoint(0, heightpoly),
                    New UnitPoint((iWidth / 3), heightpoly),
                    New UnitPoint((iWidth / 3), bottomy),
                    New UnitPoint((iWidth / 3), heightpoly),
                    New UnitPoint(lenghttbl, heightpoly),
                    New UnitPoint(lenghttbl, bottomy),
                    New UnitPoint(lenghttbl, heightpoly),
                    New UnitPoint(iWidth, heightpoly)
                }

                ' When the polygon overlay is present, header row visibility is left unchanged.
                ' The vertical-line case below sets bAddRow back to True.
                bAddRow = False
            End If

            If line IsNot Nothing Then
                Dim oVLine As RenderLine = New RenderLine()
                oVLine = CType(oPrnDoc.PageLayout.Overlay.Children.Item(0), RenderLine)
                Dim initialy As Short
                Dim bottomy As Short

                If sDescription <> "" Then
                    'if u select first print always reference costructor with description
                    'because it is necessary to modify respect the other line
                    initialy = 23
                Else
                    initialy = 16
                End If

                'select the line's ends at the bottom of the sheet
                bottomy = CShort(iHeight - 22)
                ' The vertical line runs down the middle of the sheet, from initialy (23 with a
                ' description, 16 without) down to bottomy.
                oVLine.Line.X1 = (iWidth / 2)
                oVLine.Line.Y1 = initialy
                oVLine.Line.X2 = (iWidth / 2)
                oVLine.Line.Y2 = bottomy

                bAddRow = True
            End If

            ' A separate first-page layout has its own header, which must be updated as well so
            ' the description appears on page one.
            If oPrnDoc.PageLayouts.FirstPage IsNot Nothing Then
                isFirstPage = True
            End If

            If iTableInfo = 0 Then
                If isFirstPage Then
                    tblFirstPage = oPrnDoc.PageLayouts.FirstPage.PageHeader
                End If
                tbl = oPrnDoc.PageLayout.PageHeader
                If tbl IsNot Nothing Then

                    If bAddRow Then
                        If sDescription = "" Then
                            ' An empty description hides the row and removes its bottom border, so
                            ' no blank band remains in the header.
                            tbl.Rows(iRowNum).Style.Borders.Bottom = LineDef.Empty
                            tbl.Rows(iRowNum).Visible = False
                        Else
                            tbl.Rows(iRowNum).Visible = True
                            tbl.Rows(iRowNum).Style.Borders.Bottom = LineDef.Default
                        End If
                    End If
                End If
            ElseIf iTableInfo = 1 Then
                If isFirstPage Then
                    tblFirstPage = oPrnDoc.PageLayouts.FirstPage.PageHeader
                End If
                tbl = oPrnDoc.PageLayout.PageFooter
            Else
                ' Any iTableInfo other than 0 or 1 uses the body table named "table_info" instead
                ' of a page layout table.
                tbl = oPrnDoc.Body.Children.FindByName("table_info")
            End If

            If isFirstPage Then
                If bAddRow Then
                    If sDescription = "" Then
                        tblFirstPage.Rows(iRowNum).Style.Borders.Bottom = LineDef.Empty
                        tblFirstPage.Rows(iRowNum).Visible = False
                    Else
                        tblFirstPage.Rows(iRowNum).Visible = True
                        tblFirstPage.Rows(iRowNum).Style.Borders.Bottom = LineDef.Default
                    End If
                End If

                ' The description text is written even when bAddRow is False; only the row's
                ' visibility and border are skipped.
                tblFirstPage.Cells(iRowNum, 0).Text = sDescription
            End If

            If tbl IsNot Nothing Then
                'change the text in the PageHeader at row and column chosen
                'for iRowNum and 0 it's possibile to change the date in the header table
                tbl.Cells(iRowNum, 0).Text = sDescription
            End If

            If iTableInfo = 2 Then
                ' Changes to the body table are shown by reassigning the document to the preview.
                ' Header and footer changes are applied through Reflow instead.
                oPrnPrevCntl.Document = oPrnDoc
            Else
                oPrnDoc.Reflow()
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.ToString + " " + ex.StackTrace)
        End Try
    End Sub

    Private Sub frmPrintDescription_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")

        ' Names must match the cases in tlsCmd_Click, which compares against the trimmed language
        ' strings.
        tlsLbl.Text = sLanguage(816)          '"Save: "
        tlsCmdPrnOpt.Name = sLanguage(817)      '"Options..."
        tlsCmdPrnOpt.Text = sLanguage(817)
        tlsCmdPrnt.Name = sLanguage(157)      '"Print..."
        tlsCmdPrnt.ToolTipText = sLanguage(157)
        tlsCmdComm.Name = sLanguage(159)      '"Comment..."
        tlsCmdComm.Text = sLanguage(159)
        tlsCmdFileSave.Name = sLanguage(172)   '"Export..."
        tlsCmdFileSave.Text = sLanguage(172)
        oPrnPrevCntl.ToolBars.Navigation.LblPage.Text = sLanguage(335) '"Page: "
        With oPrnPrevCntl.ToolBars.Navigation.LblOfPages
            ' Keeps the first run of digits from the current label and puts the localized prefix
            ' in front. For example, a current text of "of 12" becomes the language text followed
            ' by " 12".
            .Text = sLanguage(2044) + " " + Regex.Match(.Text, "\d+").Value
        End With

        Me.Text = sLanguage(157) & sCaptionForm '"Print"
    End Sub
    Public Sub ConnectionStatusChange(eStatus As Kommunikation.eCommStatus, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)
    End Sub

    Private Sub frmPrintDescription_FormClosed(eventSender As System.Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Writes the description back to the shared global so the next print form opens with the
        ' same comment.
        sCommentarForPrintForm = sDescription

        IniSavePos(Me, "PrintForm")

        ' The form disposes the document it was given when it closes, so callers must not reuse it
        ' afterwards.
        oPrnDoc.Dispose()
        oPrnDoc = Nothing

        Me.Close()
    End Sub

    Private Sub ExportInProgress(sender As Object, e As C1.Win.LongOperationEventArgs)
        ' Converts the exporter's completion fraction to a bar value, so 0.42 becomes 42.
        oPrnPrevCntl.PreviewProgressBar.Value = CInt(e.Complete * 100)
    End Sub

    ''' <summary>
    ''' Builds a modal input dialog in code. The caller's description is replaced only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub GetNewDescription(sTitle As String, ByRef sDescription As String, sForm As System.Windows.Forms.Form)
        Dim Frm As New System.Windows.Forms.Form
        Dim TxtBox As New System.Windows.Forms.TextBox
        Dim la As New System.Windows.Forms.Label
        Dim cmdOK As New System.Windows.Forms.Button
        Dim cmdCancel As New System.Windows.Forms.Button
        Dim lblNumber As New Label()
        Dim fpnlLabel As New FlowLayoutPanel()
        Dim fpnlButton As New FlowLayoutPanel()

        Frm.SuspendLayout()

        Frm.Text = sTitle
        Frm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Frm.MaximizeBox = False
        Frm.MinimizeBox = False

        fpnlButton.FlowDirection = FlowDirection.LeftToRight
        fpnlButton.AutoSize = True
        fpnlButton.Dock = DockStyle.Right
        fpnlButton.Controls.Add(cmdOK)
        fpnlButton.Controls.Add(cmdCancel)

        fpnlLabel.FlowDirection = FlowDirection.TopDown
        fpnlLabel.AutoSize = True

        ' MaxLength enforces the same limit the property setter applies, and the label beside the
        ' box shows it to the user.
        TxtBox.MaxLength = lMaxLenghtDescription
        TxtBox.Multiline = True
        ' The counter label is stored in Tag so the shared TextChanged handler can find it without
        ' a field.
        TxtBox.Tag = lblNumber

        AddHandler TxtBox.TextChanged, AddressOf TxtBoxInputForm_TextChanged

        TxtBox.Size = New Size(400, 2 * TxtBox.Height)

        la.Text = sLanguage(112) + " (" + sLanguage(1970).Replace("xxx", CStr(TxtBox.MaxLength)) + ")"
        la.AutoSize = True

        fpnlLabel.Controls.Add(la)
        fpnlLabel.Controls.Add(TxtBox)
        fpnlLabel.Controls.Add(lblNumber)

        fpnlLabel.Controls.Add(fpnlButton)
        Frm.Controls.Add(fpnlLabel)

        fpnlLabel.SetFlowBreak(fpnlButton, True)

        Frm.CancelButton = cmdCancel
        cmdCancel.Text = sLanguage(53)
        cmdOK.Text = sLanguage(51)
        cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK

        ' Assigning a non-empty text after the handler is attached raises TextChanged, which fills
        ' the counter before the dialog opens.
        TxtBox.Text = sDescription

        fpnlLabel.Padding = New Padding(10)
        Frm.AutoSize = True
        Frm.AutoSizeMode = AutoSizeMode.GrowAndShrink

        Frm.ResumeLayout()

        Frm.StartPosition = FormStartPosition.CenterParent

        ' Showing the dialog with the given owner centres it over that form, because StartPosition
        ' is CenterParent.
        If Frm.ShowDialog(sForm) = Windows.Forms.DialogResult.OK Then
            sDescription = TxtBox.Text
        End If
        ' Disposal is explicit, because a form shown with ShowDialog is not disposed when it
        ' closes.
        Frm.Dispose()
    End Sub

    Private Sub TxtBoxInputForm_TextChanged(sender As Object, e As EventArgs)
        Dim txtBox As TextBox = CType(sender, TextBox)
        Dim lblNumber As Label = TryCast(txtBox.Tag, Label)

        If (lblNumber IsNot Nothing) Then
            ' Shows the current length against the limit, for example "37 / 150".
            lblNumber.Text = txtBox.TextLength & " / " & txtBox.MaxLength
            lblNumber.Refresh()
        End If
    End Sub
End Class
