' Shows current errors and a time-stamped error log in two identically set-up grids, stacked in a
' sizer whose splitter the user can drag. Load formats both grids, restores the saved window
' position, column widths and splitter height, and fills the grids through SetLanguageText, which
' ends in SetErrors and RefreshError. Shown then builds the sizer layout. Rows come in through
' WriteErrorRow and WriteErrorTimeRow, and WriteErrorDescription splits an error word into colored
' per-bit rows. Column widths stay matched across both grids and are written back with the
' splitter height when the form closes.
Option Strict Off
Option Explicit On
Friend Class frmCurrentErrors
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only at the end of a Load that finished without an exception; Shown builds the sizer
    ''' layout only when it is True.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Guard flag: while True, ResizeForm does nothing. Load sets it during setup, and ResizeForm
    ''' sets it around its own bound changes so nested Resize events return at once.
    ''' </summary>
    Dim bFormCurrentErrorsInit As Boolean
    Dim lErrorCounter As Integer ' Globale Laufvariable für Fehler..
    Dim bPrintActiv As Boolean ' Flagvariable für Print
    Dim bErrHexDescr As Boolean ' Flagvariable für Hexwert generierung....
    Dim bErrTimeHexDescr As Boolean ' Flagvariable für Hexwert generierung....
    ''' <summary>
    ''' Saved height of the upper sizer row, or -1 when the registry holds no value, in which case
    ''' the generated split is kept.
    ''' </summary>
    Dim iSplitterTop As Integer
    ''' <summary>
    ''' Composite key of system name, hardware type and software version name, compared on
    ''' eVersionChange so the grids reload only when one of the parts differs.
    ''' </summary>
    Private sMySystemName As String

    ''' <summary>
    ''' Two-row layout container: row 0 holds fraCurrentErrors, row 1 holds fraTimeStamp, and row 0
    ''' acts as the draggable splitter.
    ''' </summary>
    Private oszr As New C1.Win.C1Sizer.C1Sizer


    Private Sub frmCurrentErrors_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' If Load failed, this flag is still False and the form is shown without the sizer
            ' layout.
            If bFormIsLoaded Then
                Call ResizeForm()

                ' Rebuilds the grid from scratch: after Clear, one inserted row plus AutoGenerate
                ' gives the two rows addressed by AddControl (row 0 and row 1).
                oszr.Grid.Clear()
                oszr.Grid.Rows.Insert(0)
                oszr.AddControl(fraCurrentErrors, 0, 0)
                oszr.AddControl(fraTimeStamp, 1, 0)

                oszr.Grid.AutoGenerate()
                oszr.SplitterWidth = 5
                oszr.Grid.Rows(0).IsSplitter = True
                ' Restores the saved splitter height, then runs the minimum-size rule directly,
                ' because setting Size from code does not go through the user drag that raises
                ' SplitterMoved.
                If Not iSplitterTop = -1 Then
                    oszr.Grid.Rows(0).Size = iSplitterTop
                    Call oSzr_SplitterMoved(oszr, Nothing)
                End If

                oszr.BringToFront()
                fraCurrentErrors.Visible = True
                fraTimeStamp.Visible = True

                flxGrgCurrentErrors.Focus()
                ' Scrolls to the last data row so the newest error is in view.
                flxGrgCurrentErrors.ShowCell(flxGrgCurrentErrors.Rows.Count - 1, 0)
            End If
        Catch ex As Exception  'Fehlerauswertung
            MsgBox(ex.ToString)
        End Try
        If bPrintActiv Then
            bPrintActiv = False
        End If
    End Sub

    Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    Private Sub cmdClearErrors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearErrors.Click
        ' Errors are cleared only while online, but the print button state is recomputed either
        ' way.
        If bOnline = True Then
            ClearError()
        End If
        CheckPrintEnabled()
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gives a grid one fixed header row, no fixed columns and four columns, and drops any data
    ''' rows by setting the row count to 1. Both grids receive the same settings, which keeps the
    ''' column-width syncing in AfterResizeColumn aligned column for column.
    ''' </summary>
    Private Sub InitSevList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With sObj
                ' BeginUpdate/EndUpdate batch the property changes into a single repaint.
                .BeginUpdate()
                .Cols.Fixed = 0
                .Rows.Fixed = 1
                .Rows.Count = 1
                .Cols.Count = 4
                .AllowEditing = False
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
                .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                .Styles.EmptyArea.BackColor = sObj.BackColor
                .ExtendLastCol = True
                .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
                .ScrollBars = ScrollBars.Both
                .AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
                .DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                .Cols(2).StyleNew.Trimming = StringTrimming.EllipsisCharacter
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
                .Styles.Fixed.Trimming = StringTrimming.EllipsisCharacter
                .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                .ForeColor = SystemColors.WindowText
                .EndUpdate()
                .Refresh()
            End With
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
        End Try
    End Sub

    Private Sub frmCurrentErrors_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmCurrentErrors_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag is raised first, so other code can see the window is open even if a later
            ' step throws.
            bCurrentErrorsActive = True 'Feststellen, ob Fenster geöffnet ist
            Me.Tag = kCurrentErrorsNumber
            sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

            Call InitSevList(flxGrgCurrentErrors)
            Call InitSevList(flxGrdCurrentErrorsTime)
            Call SetLanguageText()
            ' Keeps ResizeForm from running while the sizer is added and the saved position is
            ' applied, because both can raise Resize before the layout is complete.
            bFormCurrentErrorsInit = True

            Me.Controls.Add(oszr)
            oszr.AutoSizeMode = C1.Win.C1Sizer.AutoSizeEnum.Grid
            oszr.Left = 2
            oszr.Top = 5
            oszr.Visible = True
            AddHandler oszr.SplitterMoved, AddressOf oSzr_SplitterMoved

            Call LoadIni()
            ' The form cannot shrink below the button frame's width, or below the button frame's
            ' height plus 350 pixels of room for the grids.
            Me.MinimumSize = New System.Drawing.Size(fraButtons.Width, fraButtons.Height + 350)

            bFormCurrentErrorsInit = False
            ' Runs a second time after the guard is cleared, so the grids are filled again with
            ' the restored layout in place.
            Call SetLanguageText()

            If bOnline = False Then
                cmdClearErrors.Enabled = False
            End If
            bFormIsLoaded = True
        Catch ex As Exception  'Fehlerauswertung
            MsgBox(ex.ToString)
            Return
        End Try

    End Sub

    ''' <summary>
    ''' Keeps each sizer row at least a quarter of the sizer height; for example, with a sizer 400
    ''' high, a row dragged to 60 is reset to 100. The row-count check skips this before the two
    ''' rows exist.
    ''' </summary>
    Private Sub oSzr_SplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs)
        If oszr.Grid.Rows.Count > 1 Then
            If oszr.Grid.Rows(0).Size < oszr.Height / 4 Then
                oszr.Grid.Rows(0).Size = oszr.Height / 4
            End If
            If oszr.Grid.Rows(1).Size < oszr.Height / 4 Then
                oszr.Grid.Rows(1).Size = oszr.Height / 4
            End If
        End If
    End Sub

    Private Sub frmCurrentErrors_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try
            Call ResizeForm()
        Catch ex As Exception  'Fehlerauswertung
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fits the sizer to the area above the button frame, with a 2-pixel margin on each side. For
    ''' example, a client width of 600 gives a width of 596. Nothing is done while this form or the
    ''' main form is minimized, or while the guard flag is set.
    ''' </summary>
    Public Sub ResizeForm()
        Try
            If Not bFormCurrentErrorsInit And Not gfrmMain.WindowState = System.Windows.Forms.FormWindowState.Minimized And Not WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                bFormCurrentErrorsInit = True

                oszr.Height = fraButtons.Top
                oszr.Left = 2
                oszr.Top = 5
                oszr.Width = (Me.ClientSize.Width - 2 * oszr.Left)

                bFormCurrentErrorsInit = False
            End If
        Catch ex As Exception  'Fehlerauswertung
            MsgBox(ex.ToString)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Saves the layout before the active flag is cleared.
    ''' </summary>
    Private Sub frmCurrentErrors_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call SaveIni()
        bCurrentErrorsActive = False
    End Sub

    ''' <summary>
    ''' Reacts to communication and parameter events. eChangeParDef, eParamAccessChange and
    ''' eVersionChangeParamsLoaded are deliberately left empty. System-settings, online and
    ''' bit-display changes fully rebuild both grids.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Dim sTemp As String

        Select Case eStatus
            Case eCommStatus.eChangeParDef
            Case eCommStatus.eChangeSystemSettings
                Call SetErrors()
                Call RefreshError()
            Case eCommStatus.eChangeToOnline
                Call SetErrors()
                Call RefreshError()
            Case eCommStatus.eBitParamsShowChange
                Call SetErrors()
                Call RefreshError()
            Case eCommStatus.eParamAccessChange
            Case eCommStatus.eParamsChanged
                ' Wenn Parameter geändert werden, dann die Parameteranzeige updaten
                If Not bOnline And lParamChangeNumber = 0 Then
                    ' Nur updaten, wenn beim Setzten der Values in der Parameter WriteValueInternal installiert wird.
                    ' Nicht updaten beim Markieren.
                    Call SetErrors()
                End If
            Case eCommStatus.eVersionChange
                ' Built the same way as in Load, so an event that leaves all three parts unchanged
                ' causes no reload.
                sTemp = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
                If sMySystemName <> sTemp Then
                    sMySystemName = sTemp
                    Call SetErrors()
                    Call RefreshError()
                End If
            Case eCommStatus.eVersionChangeParamsLoaded
                ' Nach dem Laden der Parameterdefinitionen eingefuegt !!
                ' Nichts machen !!
        End Select
    End Sub

    ''' <summary>
    ''' Applies the shared font and the localized captions to both grids, then rebuilds their
    ''' contents, so every call also reloads the displayed errors.
    ''' </summary>
    Public Sub SetLanguageText()
        Dim eStyle As FontStyle

        ' Gemeinsame Schrift setzen.
        Call SetFormFont(Me, "")

        eStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
        Me.flxGrgCurrentErrors.Font = New Font(sFont.sName, sFont.wSize, eStyle, GraphicsUnit.Point)

        eStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
        Me.flxGrdCurrentErrorsTime.Font = New Font(sFont.sName, sFont.wSize, eStyle, GraphicsUnit.Point)

		Me.Text = sLanguage(298)
		cmdClearErrors.Text = sLanguage(129)
		cmdClose.Text = sLanguage(168)
		cmdReset.Text = sLanguage(576)
        cmdPrint.Text = sLanguage(157)

        fraCurrentErrors.Text = sLanguage(298)
        fraTimeStamp.Text = sLanguage(577)

        With flxGrgCurrentErrors
            .Cols(0).Caption = sLanguage(548)
            .Cols(1).Caption = sLanguage(549)
            .Cols(2).Caption = sLanguage(550)
            .Cols(3).Caption = sLanguage(377)
        End With

        With flxGrdCurrentErrorsTime
            .Cols(0).Caption = sLanguage(548)
            .Cols(1).Caption = sLanguage(549)
            .Cols(2).Caption = sLanguage(550)
            .Cols(3).Caption = sLanguage(377)
        End With

        ' Description schreiben. 
        SetErrors()
        RefreshError()
    End Sub

    Private Sub LoadIni()
        ' Retrieve the form's last position and state from the registry.
        Call IniLoadPos(Me, "CurrentErrors")
        Call LoadColumnWidth()

        ' A missing value yields -1, which Shown treats as no saved splitter height.
        iSplitterTop = GetRegistry("CurrentErrorsNet", "SplitterTopNet", -1)
    End Sub

    ''' <summary>
    ''' Both grids read the same keys, so they start with matching widths; the defaults are 54, 155,
    ''' 57 and 180.
    ''' </summary>
    Private Sub LoadColumnWidth()
        Dim sSection As String

        sSection = "CurrentErrorsNet"
        With flxGrgCurrentErrors
            .Cols(0).Width = GetRegistry(sSection, "NumberColSizeNet", 54)
            .Cols(1).Width = GetRegistry(sSection, "NameColSizeNet", 155)
            .Cols(2).Width = GetRegistry(sSection, "ValueColSizeNet", 57)
            .Cols(3).Width = GetRegistry(sSection, "TimeColSizeNet", 180)
        End With
        With flxGrdCurrentErrorsTime
            .Cols(0).Width = GetRegistry(sSection, "NumberColSizeNet", 54)
            .Cols(1).Width = GetRegistry(sSection, "NameColSizeNet", 155)
            .Cols(2).Width = GetRegistry(sSection, "ValueColSizeNet", 57)
            .Cols(3).Width = GetRegistry(sSection, "TimeColSizeNet", 180)
        End With
    End Sub

    Private Sub SaveIni()
        Dim sSection As String

        sSection = "CurrentErrorsNet"
        ' Save form's position and state in the registry.
        Call IniSavePos(Me, "CurrentErrors")

        ' Widths are read from one grid only, which is enough because AfterResizeColumn copies
        ' every width change to the other grid.
        With flxGrgCurrentErrors
            SetRegistry(sSection, "NumberColSizeNet", .Cols(0).Width)
            SetRegistry(sSection, "NameColSizeNet", .Cols(1).Width)
            SetRegistry(sSection, "ValueColSizeNet", .Cols(2).Width)
            SetRegistry(sSection, "TimeColSizeNet", .Cols(3).Width)
        End With

        ' The height of row 0 is read back into iSplitterTop on the next load.
        SetRegistry(sSection, "SplitterTopNet", oszr.Grid.Rows(0).Size)
    End Sub

    ''' <summary>
    ''' Appends one row to the current-errors grid. A blank number marks a bit-description row and
    ''' sets bErrHexDescr. Passing bUpdateLastElement False lets a caller add many rows without
    ''' scrolling and auto-sizing after each one. lErrorCounter is shared with WriteErrorTimeRow, so
    ''' it counts rows from both grids.
    ''' </summary>
    Public Sub WriteErrorRow(ByVal sNumber As String, ByVal sName As String, ByVal sValue As String, ByVal dNow As Date, Optional ByVal bUpdateLastElement As Boolean = True)
        With flxGrgCurrentErrors
            If sNumber.Trim = "" Then
                bErrHexDescr = True
            End If
            .Rows.Count = .Rows.Count + 1
            .SetData(.Rows.Count - 1, 0, sNumber)
            .SetData(.Rows.Count - 1, 1, sName)
            .SetData(.Rows.Count - 1, 2, sValue)
            ' The #12/30/1899# date used by the bit-description rows leaves the time cell empty;
            ' any other date is shown as long time followed by short date.
            .SetData(.Rows.Count - 1, 3, IIf(dNow = #12/30/1899#, "", dNow.ToLongTimeString & " " & dNow.ToShortDateString))

            lErrorCounter = lErrorCounter + 1
            If bUpdateLastElement Then
                .ShowCell(.Rows.Count - 1, 0)
                .AutoSizeRows()
            End If
        End With
    End Sub

    Public Sub WriteErrorTimeRow(ByVal sNumber As String, ByVal sName As String, ByVal sValue As String, ByVal dNow As Date, Optional ByVal bUpdateLastElement As Boolean = True)
        With flxGrdCurrentErrorsTime
			' Caps the log: once the count (header included) exceeds 100000, the oldest data row
			' (row 1, just under the fixed header) is removed before the new one is added, so the
			' count never goes above 100001.
			If .Rows.Count > 100000 Then
				.Rows.Remove(1)
			End If
			If sNumber.Trim = "" Then
				bErrTimeHexDescr = True
			End If
			.Rows.Count = .Rows.Count + 1
			.SetData(.Rows.Count - 1, 0, sNumber)
			.SetData(.Rows.Count - 1, 1, sName)
			.SetData(.Rows.Count - 1, 2, sValue)
			.SetData(.Rows.Count - 1, 3, IIf(dNow = #12/30/1899#, "", dNow.ToLongTimeString & " " & dNow.ToShortDateString))

			lErrorCounter = lErrorCounter + 1
            If bUpdateLastElement Then
                .ShowCell(.Rows.Count - 1, 0)
                .AutoSizeRows()
            End If
		End With
		Call CheckPrintEnabled()
    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        Call ResetTimeStamp()
    End Sub

    ''' <summary>
    ''' Empties the shared timestamp queue along with the log grid; dropping to a row count of 1
    ''' keeps only the header, and the current-errors grid is left as it is.
    ''' </summary>
    Public Sub ResetTimeStamp()
        sErrTimeQueue.Clear()
		Me.flxGrdCurrentErrorsTime.Rows.Count = 1 ' Zeitstempel wieder löschen
        Call CheckPrintEnabled()
    End Sub

    ''' <summary>
    ''' Colors the last row of flxgrd, which is the caller's error row written just before this
    ''' call, then appends one gray row per set bit 0–13. For example, a parsed value &amp;H8005 has
    ''' bit 15 set, so the row turns red, masking clears bits 15 and 14 and leaves 5, and rows for
    ''' bits 0 and 2 follow before the loop exits early.
    ''' </summary>
    Public Sub WriteErrorDescription(ByVal lErrorNum As Integer, ByRef sHexValue As String, ByRef flxgrd As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal bUpdateLastElement As Boolean = True)
        Dim sTempText As String
        Dim nErrorValue As Integer
        Dim nBitMask As Integer
        Dim nBitCount As Short
        Dim nColor As Integer

        sTempText = ""
        Try
            ' The text after the first two characters of sHexValue is parsed as hexadecimal
            ' through the &H prefix.
            nErrorValue = CInt("&H" & RightString(sHexValue, sHexValue.Length - 2))
            If (nErrorValue And &H8000) > 0 Then

                ' Critical Error setzen
                nColor = ColorTranslator.ToOle(Color.Red)
                ' A critical value clears both bits 15 and 14, while a warning clears only bit 14,
                ' so neither flag is ever listed as a bit row.
                nErrorValue = nErrorValue And (Not &HC000)
            ElseIf (nErrorValue And &H4000) > 0 Then
                ' Warning Error setzen
                nColor = ColorTranslator.ToOle(Color.Magenta)
                nErrorValue = nErrorValue And (Not &H4000)
            Else
                nColor = ColorTranslator.ToOle(Color.Black)
            End If
			flxgrd.Rows(flxgrd.Rows.Count - 1).StyleNew.ForeColor = ColorFromOle(nColor)

			nBitMask = 1
            nBitCount = 0
            Do
                If (nBitMask And nErrorValue) <> 0 Then
                    sTempText = GetErrorBitDescription(lErrorNum, nBitCount, True)
                    sTempText = RightString(" [" & nBitCount & "] ", 5) & sTempText
                    ' Sends each bit row to whichever grid was passed in, so the description sits
                    ' under its error in that same grid.
                    If flxgrd.Equals(flxGrgCurrentErrors) Then
                        Call WriteErrorRow(" ", sTempText, "", #12/30/1899#, bUpdateLastElement)
                    Else
                        Call WriteErrorTimeRow(" ", sTempText, "", #12/30/1899#, bUpdateLastElement)
                    End If
                    flxgrd.Rows(flxgrd.Rows.Count - 1).StyleNew.ForeColor = ColorFromOle(&H808080)
                    nErrorValue = nErrorValue And (Not nBitMask)
                    If nErrorValue = 0 Then
                        Exit Do
                    End If
                End If
                nBitMask = nBitMask * 2
                nBitCount = nBitCount + 1
            Loop While nBitCount <= 13
        Catch ae As ApplicationException
            MsgBox(ae.Message)
            Return
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        bPrintActiv = True

        ' A wait cursor means a print or another long operation is already under way, so the click
        ' is ignored; bPrintActiv is cleared again in Shown.
        If System.Windows.Forms.Cursor.Current.Equals(System.Windows.Forms.Cursors.WaitCursor) Then
            Exit Sub
            ' Nach ESC, wenn Focus auf Form und Me.Close
        Else
            Call PrintParams()
        End If
    End Sub

    Private Sub CheckPrintEnabled()
        ' A row count above 1 means at least one data row under the fixed header.
        If flxGrgCurrentErrors.Rows.Count > 1 Or flxGrdCurrentErrorsTime.Rows.Count > 1 Then
            cmdPrint.Enabled = True
        Else
            cmdPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes one row per set bit of lValue, taking its text from a semicolon-separated list
    ''' ordered from bit 15 down. For example, with lValue 5 and lOffset 16, bit 0 uses entry 15 and
    ''' bit 2 uses entry 13, labelled Bit 16 and Bit 18. An empty entry shows "unknown".
    ''' </summary>
    Private Sub ShowExceptionBit(ByVal lValue As Long, ByVal lOffset As Long, ByVal sText As String)
        Dim lCounter As Long
        Dim sException As Object
        Dim sBitText As String

        ' Exception array
		lCounter = 0
		sException = Split(sText, ";")
        ' Pads the split list to 16 entries so that index 15 - lCounter exists for bits 0 to 15,
        ' even when fewer texts are given.
        If UBound(sException) < 15 Then
            ReDim Preserve sException(15)
        End If

        While lValue <> 0
            If (lValue And (2 ^ lCounter)) > 0 Then
                ' Each found bit is cleared, and the loop ends as soon as no set bit remains.
                lValue = lValue And Not (2 ^ lCounter)
                If sException(15 - lCounter) = "" Then
                    sBitText = "unknown"
                Else
                    sBitText = sException(15 - lCounter)
                End If
                Call WriteErrorRow(" ", "   Bit " & RightString(" " & lCounter + lOffset, 2) & ": " & sBitText, "", #12/30/1899#)
            End If
            lCounter = lCounter + 1
        End While
    End Sub

    ''' <summary>
    ''' Copies the resized column's width to the same column of the other grid. Both grids' rows are
    ''' then auto-sized again, because a new width changes how text wraps.
    ''' </summary>
    Private Sub flxGrd_AfterResizeColumn(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxGrdCurrentErrorsTime.AfterResizeColumn, flxGrgCurrentErrors.AfterResizeColumn
        Dim flxGrd As C1.Win.C1FlexGrid.C1FlexGrid

        flxGrd = sender
        If flxGrd.Equals(Me.flxGrdCurrentErrorsTime) Then
            flxGrgCurrentErrors.Cols(e.Col).Width = flxGrdCurrentErrorsTime.Cols(e.Col).Width
        Else
            flxGrdCurrentErrorsTime.Cols(e.Col).Width = flxGrgCurrentErrors.Cols(e.Col).Width
        End If
        flxGrgCurrentErrors.AutoSizeRows()
        flxGrdCurrentErrorsTime.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Renders both grids into a print document and shows it in a modal preview. CommChangeTimeOut
    ''' is called with False before rendering and with True afterwards.
    ''' </summary>
    Private Sub PrintParams()
        Dim c1PDoc As C1.C1Preview.C1PrintDocument
        Dim frmPrint As frmPrint
        Dim bParamTimerActive As Boolean

        c1PDoc = New C1.C1Preview.C1PrintDocument

        bParamTimerActive = False
        Call CommChangeTimeOut(bParamTimerActive)

        Call RenderReport(New System.Drawing.Printing.PrinterSettings, c1PDoc)

        bParamTimerActive = True
        Call CommChangeTimeOut(bParamTimerActive)

        frmPrint = New frmPrint(c1PDoc, 0, 2)
        Call ShowModalWindow(frmPrint)
        Exit Sub
    End Sub

End Class
