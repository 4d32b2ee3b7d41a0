' Shows two read-only grids that compare parameter values and parameter names, each with a file
' column and a governor column, and lets the user print the comparison, copy it, or write selected
' file values to the unit. Both grids are refilled the same way each time: they are cut back to
' their header row and gfrmParamLoad.CompareParams is called with the number held in
' flxCompare.Tag. The refill runs on a status change, a language change, a checkbox toggle and
' after applying values. While bInit is True during Load, ColumnResize, the Resize handler and the
' refill in SetLanguageText do nothing. When the form is shown, a C1Sizer lays out one or both
' grid frames depending on which grids have data rows, and column widths and window position are
' restored on Load and saved on close.
Option Strict Off
Option Explicit On
Imports C1.C1Preview
Imports C1.Win.C1Sizer


Friend Class frmCompareParams
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only inside Load; ColumnResize, frmCompareParams_Resize and SetLanguageText check it so
    ''' that nothing is resized or refilled before the controls are set up.
    ''' </summary>
    Dim bInit As Boolean
    ''' <summary>
    ''' Created here but only added to the form in Load; frmCompareParams_Shown fills its layout
    ''' grid with the fraValues and/or fraName frames.
    ''' </summary>
    Dim oszr As New C1.Win.C1Sizer.C1Sizer

    ''' <summary>
    ''' Read once in Load to show or hide chk2, chk3 and lblNot, so it must be set before the form
    ''' is loaded.
    ''' </summary>
    Public Property ShowAddon As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Wired here rather than with Handles, so the apply handler is attached exactly once per
        ' form instance.
        AddHandler cmdSelApply.Click, AddressOf cmdSelApply_Click
    End Sub

    Private Sub frmCompareParams_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Call ColumnResize(True)
    End Sub

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Resets the shared wGlobalHandOver to 0 before the form closes.
        wGlobalHandOver = 0
        Me.Close()
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        'Nur Drucken, wenn der Mauszeiger bereit ist
        If Cursor.Current.Equals(Cursors.WaitCursor) Then
            Exit Sub
        End If
        Call PrintParams()
    End Sub

    Private Sub PrintParams()
        Dim rptDoc As New C1.C1Preview.C1PrintDocument

        Dim bNormalTimeout As Boolean
        Dim objPrintPreview As frmPrint
        ' bNormalTimeout is False on the first call and True on the second, so the report is
        ' rendered between the two calls.
        Call CommChangeTimeOut(bNormalTimeout)

        ' Renders into rptDoc using a fresh PrinterSettings, which holds the default printer's
        ' settings.
        Call RenderReport(New System.Drawing.Printing.PrinterSettings, rptDoc)

        bNormalTimeout = True
        Call CommChangeTimeOut(bNormalTimeout)
        objPrintPreview = New frmPrint(rptDoc, 0, 3)
        Call ShowModalWindow(objPrintPreview)

    End Sub

    Private Sub frmCompareParams_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Set first so that ColumnResize, the Resize handler and the refill inside SetLanguageText
        ' are skipped while the form is built.
        bInit = True

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.Controls.Add(oszr)
        oszr.AutoSizeMode = AutoSizeEnum.Grid
        oszr.Left = 2
        oszr.Top = 5
        oszr.Visible = True
        ' Keeps both frames at a minimum height whenever the user drags the splitter.
        AddHandler oszr.SplitterMoved, AddressOf oSzr_SplitterMoved

        'set initial properties for controls
        Call LoadIni()
        Call InitFlexGrid()
        Call SetLanguageText()
        ' Both checkboxes and their label follow ShowAddon; toggling either checkbox refills the
        ' grids through chk3_CheckedChanged.
        If ShowAddon = True Then
            chk2.Visible = True
            chk3.Visible = True
            lblNot.Visible = True
        Else
            chk2.Visible = False
            chk3.Visible = False
            lblNot.Visible = False
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' bInit is still True here, so this call changes no widths and the widths from LoadIni
        ' stay in place.
        Call ColumnResize(True)
        bInit = False
        ' Called directly with Nothing once bInit is False, so the sizer gets its first size
        ' without waiting for a real resize event.
        Call frmCompareParams_Resize(Nothing, Nothing)

        ' Puts the cursor on the first data row when there is one; row 0 is the fixed header.
        If flxCompare.Rows.Count > 1 Then
            flxCompare.Row = 1
        End If
    End Sub

    ''' <summary>
    ''' Sets both grids to three unfixed columns under one fixed header row. The column names set
    ''' here are what SetLanguageText uses to find each column for its caption, so the two places
    ''' must use the same names.
    ''' </summary>
    Sub InitFlexGrid()
        With flxCompare
            .BeginUpdate()
            .AllowEditing = False
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            ' ListBox selection lets several rows be selected at once; cmdSelApply_Click writes
            ' every selected row.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Rows.Fixed = 1

            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .ScrollBars = System.Windows.Forms.ScrollBars.Both

            .ExtendLastCol = True

            .Cols(0).Name = "Param"
            .Cols(1).Name = "File"
            .Cols(2).Name = "Governor"

            .Cols("Param").DataType = GetType(String)
            .Cols("File").DataType = GetType(String)
            .Cols("Governor").DataType = GetType(String)

            .Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.Focus.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None

            .Styles.EmptyArea.BackColor = Color.White
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None

            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .EndUpdate()
        End With

        With flxCompareNames
            .BeginUpdate()
            .AllowEditing = False
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            ' The names grid never highlights a selection, because only the values grid takes part
            ' in applying values.
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Default
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Rows.Fixed = 1
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .ScrollBars = System.Windows.Forms.ScrollBars.Both

            .ExtendLastCol = True
            .Cols(0).Name = "Nummer"
            .Cols(1).Name = "File"
            .Cols(2).Name = "Governor"

            .Cols("Nummer").DataType = GetType(String)
            .Cols("File").DataType = GetType(String)
            .Cols("Governor").DataType = GetType(String)

            .Styles.Focus.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .Styles.EmptyArea.BackColor = Color.White
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None

            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .EndUpdate()
        End With
    End Sub

    Private Sub LoadIni()
        Dim sIniFile As String = ""

        ' Without a saved position the form opens at 560 x 530, centred horizontally on the main
        ' form and a third of the way down. For example, a 1200 x 900 main form gives Left = 320
        ' and Top = 370 / 3 = 123.
        If Not IniLoadPos(Me, "CompareParams") Then
            Me.Width = 560
            Me.Height = 530
            Me.Left = (AS_module.gfrmMain.Width - Me.Width) / 2
            Me.Top = (AS_module.gfrmMain.Height - Me.Height) / 3
        End If
        ' Set after the position is restored, so a smaller saved size is raised to this minimum.
        Me.MinimumSize = New System.Drawing.Size(560, 530)

        sIniFile = "CompareParams"

        ' Each width falls back to the given default when no value is stored. The key names must
        ' match those in SaveIni.
        flxCompare.Cols(0).Width = GetRegistry(sIniFile, "ParamNet", 230)
        flxCompare.Cols(1).Width = GetRegistry(sIniFile, "FileNet", 135)
        flxCompare.Cols(2).Width = GetRegistry(sIniFile, "GovernorNet", 135)

        flxCompareNames.Cols(0).Width = GetRegistry(sIniFile, "ParamNumberNet", 60)
        flxCompareNames.Cols(1).Width = GetRegistry(sIniFile, "ParamNameFileNet", 220)
        flxCompareNames.Cols(2).Width = GetRegistry(sIniFile, "ParamNameGovernorNet", 220)
    End Sub
    Private Sub SaveIni()
        ' Writes the same keys that LoadIni reads, so the next opening restores the current
        ' layout.
        Call IniSavePos(Me, "CompareParams")
        SetRegistry("CompareParams", "ParamNet", flxCompare.Cols(0).Width)
        SetRegistry("CompareParams", "FileNet", flxCompare.Cols(1).Width)
        SetRegistry("CompareParams", "GovernorNet", flxCompare.Cols(2).Width)

        SetRegistry("CompareParams", "ParamNumberNet", flxCompareNames.Cols(0).Width)
        SetRegistry("CompareParams", "ParamNameFileNet", flxCompareNames.Cols(1).Width)
        SetRegistry("CompareParams", "ParamNameGovernorNet", flxCompareNames.Cols(2).Width)
    End Sub


    ''' <summary>
    ''' Only eBitParamsShowChange is acted on; every other status is ignored. The two optional
    ''' arguments are not used.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

        Select Case eStatus
            Case eCommStatus.eBitParamsShowChange
                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' A row count of 1 keeps only the fixed header row, which clears the old results
                ' before CompareParams runs.
                flxCompare.Rows.Count = 1
                flxCompareNames.Rows.Count = 1
                ' CShort converts whatever is stored in flxCompare.Tag, so the Tag must hold a
                ' value that fits in a Short.
                Call AS_module.gfrmParamLoad.CompareParams(CShort(flxCompare.Tag))
                Cursor.Current = System.Windows.Forms.Cursors.Default

        End Select
    End Sub

    Public Sub SetLanguageText()
        Call SetFormFont(Me, "")
        Call ListFont()
        Me.Text = sLanguage(528)
        lblDatei.Text = sLanguage(153)
        ' The full path also goes into the tooltip, so it can still be read if the label is
        ' narrower than the path.
        ToolTip1.SetToolTip(lblFileName, sFileDlg(0).sPath & sFileDlg(0).sFileName)

        ' Places the file-name label 5 pixels to the right of its caption label and sizes it from
        ' the width of fraName.
        lblFileName.Left = lblDatei.Left + lblDatei.Width + 5
        lblFileName.Width = fraName.Width - lblDatei.Width - 5
        lblFileName.Text = sFileDlg(0).sPath & sFileDlg(0).sFileName

        fraName.Text = sLanguage(525)
        fraValues.Text = sLanguage(524)

        Me.cmdClose.Text = sLanguage(168)
        Me.cmdPrint.Text = sLanguage(157)
        Me.cmdSelApply.Text = sLanguage(648)

        With flxCompare

            ' The leading space pads each header caption away from the cell border.
            .Cols("Param").Caption = " " & sLanguage(87)
            .Cols("File").Caption = " " & sLanguage(526)
            .Cols("Governor").Caption = " " & sLanguage(527)

        End With

        With flxCompareNames
            .Cols("Nummer").Caption = " " & sLanguage(548)
            .Cols("File").Caption = " " & sLanguage(526)
            .Cols("Governor").Caption = " " & sLanguage(527)
        End With

        ' During Load this refill is skipped. When the text is reset later, the grids are refilled
        ' so that the new language is used.
        If bInit = False Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            flxCompare.Rows.Count = 1
            flxCompareNames.Rows.Count = 1
            Call AS_module.gfrmParamLoad.CompareParams(CShort(flxCompare.Tag))

            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
    Sub ListFont()
        Dim FntStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        ' Both grids get the same font built from the shared sFont settings; underline and
        ' strikeout are always off.
        FntStyle = AS_module.GetFontStyle(sFont.bBold, sFont.bItalic, False, False)

        flxCompare.Font = New System.Drawing.Font(sFont.sName, sFont.wSize, FntStyle, System.Drawing.GraphicsUnit.Point, sFont.cCharset)
        flxCompareNames.Font = New System.Drawing.Font(sFont.sName, sFont.wSize, FntStyle, System.Drawing.GraphicsUnit.Point, sFont.cCharset)
    End Sub
    Private Sub frmCompareParams_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Me.bInit Then
        Else
            ' The sizer ends where fraFileName begins and keeps a 2-pixel margin on each side. For
            ' example, a client width of 544 gives a sizer width of 540.
            oszr.Height = fraFileName.Top
            oszr.Left = 2
            oszr.Top = 5
            oszr.Width = Me.ClientSize.Width - (2 * oszr.Left)
        End If

    End Sub
    Private Sub frmCompareParams_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call SaveIni()
    End Sub
    ''' <summary>
    ''' Called with the sender from flx_KeyDown, which Option Strict Off converts to the grid type.
    ''' </summary>
    Private Sub CopyToClipboard(ByRef flxGrd As C1.Win.C1FlexGrid.C1FlexGrid, ByRef sDelimeter As Char)
        Dim counter As Integer
        Dim strGridData As String = ""
        '---------------------------------------------------------------------------------
        'Procedure:     CopyToClipboard,
        'Description:   Zwischenablage
        '=================================================================================
        '
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With flxGrd

            strGridData = ""
            For counter = 1 To .Rows.Count - 1
                ' Only column 0 is copied. The first two regex matches become the two output
                ' fields, so "12 Speed" gives "12", the delimiter, then "Speed". A single word is
                ' copied alone. The loop starts at 1 to skip the header
                ' row.
                Dim oMatches As System.Text.RegularExpressions.MatchCollection = System.Text.RegularExpressions.Regex.Matches(.GetData(counter, 0), "\w*[^ ]")
                If oMatches.Count > 1 Then
                    strGridData = strGridData & oMatches(0).Value & sDelimeter & oMatches(1).Value & vbCrLf
                ElseIf oMatches.Count = 1 Then
                    strGridData = strGridData & oMatches(0).Value & vbCrLf
                End If
            Next counter

        End With

        ' The clipboard is emptied first, so only the text built in the loop ends up on it.
        My.Computer.Clipboard.Clear()

        Call My.Computer.Clipboard.SetText(strGridData)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub frmCompareParams_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Only the default False resets widths: True = 0 is False, so passing True changes nothing.
    ''' With False, every column of both grids is set to width -1, which replaces the widths
    ''' restored in LoadIni.
    ''' </summary>
    Public Sub ColumnResize(Optional bAllorLast As Boolean = False)
        Dim iCols As Byte

        If bInit Then

        Else

            With flxCompare
                If bAllorLast = 0 Then
                    For iCols = 0 To .Cols.Count - 1
                        .Cols(iCols).Width = -1
                    Next
                End If
            End With

            With flxCompareNames
                If bAllorLast = 0 Then
                    For iCols = 0 To .Cols.Count - 1
                        .Cols(iCols).Width = -1
                    Next
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Runs only when the sizer has two rows, that is when both frames are shown. It keeps each row
    ''' at least a quarter of the sizer height; for example, a 400-pixel-high sizer keeps each row
    ''' at least 100 pixels.
    ''' </summary>
    Private Sub oSzr_SplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs)
        With oszr
            If .Grid.Rows.Count > 1 Then
                If .Grid.Rows(0).Size < oszr.Height / 4 Then
                    .Grid.Rows(0).Size = oszr.Height / 4
                End If
                If .Grid.Rows(1).Size < oszr.Height / 4 Then
                    .Grid.Rows(1).Size = oszr.Height / 4
                End If
            End If

        End With

    End Sub

    Private Sub flx_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles flxCompareNames.KeyDown, flxCompare.KeyDown
        'Handler für Copy Bereich STRG + C
        If e.KeyCode = 67 And e.Control = True Then
            If e.Shift = True Then
                ' With Shift held, the two fields are separated by a space (character 32);
                ' otherwise a tab (character 9) is used.
                Call CopyToClipboard(sender, Convert.ToChar(Keys.Space))
            Else
                Call CopyToClipboard(sender, Convert.ToChar(Keys.Tab))
            End If
        End If

    End Sub

    Private Sub frmCompareParams_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            ' Clearing first means the layout is built only from the frames added below.
            oszr.Grid.Clear()
            ' A row count of 1 means the grid has only its header row. When both grids are empty,
            ' this first branch runs and only fraValues is shown.
            If flxCompareNames.Rows.Count = 1 Then
                'Grid initialisieren
                oszr.SplitterWidth = 0
                'Panel zum Grid hinzufügen                 
                oszr.AddControl(fraValues, 0, 0)
                'Grid aktualisieren
                oszr.Grid.AutoGenerate()
                oszr.Grid.Rows(0).IsSplitter = False
                fraName.Visible = False
                cmdClose.Select()
                flxCompare.Focus()
            ElseIf flxCompare.Rows.Count = 1 Then
                oszr.SplitterWidth = 0
                oszr.AddControl(fraName, 0, 0)
                oszr.Grid.AutoGenerate()
                oszr.Grid.Rows(0).IsSplitter = False
                fraName.Visible = True
                fraValues.Visible = False
                cmdClose.Select()
            Else
                fraName.Visible = True
                fraValues.Visible = True

                ' An extra sizer row is inserted so that fraValues can sit in row 0 and fraName in
                ' row 1, with row 0 marked as the splitter between them.
                oszr.Grid.Rows.Insert(0)


                oszr.AddControl(fraValues, 0, 0)
                oszr.AddControl(fraName, 1, 0)
                oszr.Grid.AutoGenerate()
                oszr.SplitterWidth = 5
                'Erste Zeile als Trennzeile setzen
                oszr.Grid.Rows(0).IsSplitter = True
                cmdClose.Select()
            End If

        Catch ex As Exception

            ' Any layout error is shown in a message box instead of stopping the form.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Either checkbox clears both grids and runs the comparison again.
    ''' </summary>
    Private Sub chk3_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk3.CheckedChanged, chk2.CheckedChanged
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        flxCompare.Rows.Count = 1
        flxCompareNames.Rows.Count = 1
        Call AS_module.gfrmParamLoad.CompareParams(CShort(flxCompare.Tag))

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub flxCompare_AfterSelChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxCompare.AfterSelChange
        ' The apply button is enabled only while at least one row is selected.
        If flxCompare.Rows.Selected.Count > 0 Then
            cmdSelApply.Enabled = True
        Else
            cmdSelApply.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the file values of the selected rows (the row's UserData is the parameter number, the
    ''' value comes from the loaded file, sListPar) to the unit, then compares again.
    ''' </summary>
    Private Sub cmdSelApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        For Each oRow As C1.Win.C1FlexGrid.Row In flxCompare.Rows.Selected
            ' Skips the header row and rows without UserData, because only data rows carry a
            ' parameter number.
            If oRow.Index < flxCompare.Rows.Fixed OrElse oRow.UserData Is Nothing Then Continue For
            Dim lNumber As Integer = CInt(oRow.UserData)
            ' Searches sListPar in order and writes only the first entry whose positive lIndex
            ' points at a parameter with this number. Rows with no matching entry are skipped
            ' without any message.
            For j As Integer = 0 To sListPar.Count - 1
                If sListPar(j).lIndex > 0 AndAlso sParams(sListPar(j).lIndex).lNumber = lNumber Then
                    Call SetValue(lNumber, sListPar(j).fValue, Me.Handle.ToInt32)
                    Exit For
                End If
            Next
        Next
        ' After writing, both grids are refilled, which clears the selection; the button is
        ' disabled to match.
        flxCompare.Rows.Count = 1
        flxCompareNames.Rows.Count = 1
        Call AS_module.gfrmParamLoad.CompareParams(CShort(flxCompare.Tag))
        cmdSelApply.Enabled = False
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
