' Handles mouse, hover and edit events of the parameter grid, runs a delayed zoom redraw, opens
' recorder files and builds the info grid. The parameter handlers act only once sDB is set and
' treat rows from lRowOffset on as data rows. In those rows UserData holds a graph index that is
' used for sGraph and for the chart series list alike, so both lists must stay in the same order.
' Node rows and header row 0 only open menus. GetRecorderFileName picks, merges or converts
' recorder files and returns True when a new source is ready, and InitInfoGrid rebuilds flxInfo
' from scratch.
Imports System.IO
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A click on the Color cell of a data row with a graph index calls ChangeCurveColor with that
    ''' index, and SetCurveColor redraws the row only when the change returned True; header rows and
    ''' clicks without a database do nothing.
    ''' </summary>
    Private Sub flxParams_MouseClick(sender As Object, e As MouseEventArgs) Handles flxParams.MouseClick
        Dim lCol As Integer
        Dim lRow As Integer

        lCol = flxParams.HitTest(e.X, e.Y).Column
        lRow = flxParams.HitTest(e.X, e.Y).Row

        If sDB IsNot Nothing Then
            '---------------------------------------------------------------------------------------------
            'Parameter: Klick auf Farbfeld
            If lRow >= lRowOffset Then
                If lCol = flxParams.Cols("Color").Index Then
                    If flxParams.Rows(lRow).UserData IsNot Nothing Then
                        With flxParams.Rows(lRow)
                            If ChangeCurveColor(.UserData) Then SetCurveColor(lRow)
                        End With
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Checks run in a fixed order: node rows, then header row 0, then rows above lRowOffset, then
    ''' data rows by button and column; each early Exit Sub makes sure a press is handled by only
    ''' one branch.
    ''' </summary>
    Private Sub flxParams_MouseDown(sender As Object, e As MouseEventArgs) Handles flxParams.MouseDown
        Dim lCol As Integer
        Dim lRow As Integer

        lCol = flxParams.HitTest(e.X, e.Y).Column
        lRow = flxParams.HitTest(e.X, e.Y).Row

        If sDB IsNot Nothing AndAlso lRow > -1 Then
            If flxParams.Rows(lRow).IsNode Then
                Dim lIndex As Integer

                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If lCol = flxParams.Cols("Option").Index Then
                        ' A node row has no graph index of its own, so the RecIndex of the row
                        ' just below it is stored in lCombineRecIndex for the menu; for example a
                        ' node in row 5 reads RecIndex from row 6, and the menu is opened with -2
                        ' as its mode.
                        lIndex = CInt(flxParams(lRow + 1, "RecIndex"))
                        lCombineRecIndex = lIndex
                        flxParams.RowSel = -1
                        ShowMenuParams(-2, flxParams.Cols("Option").Left, e.Y)
                    End If
                End If
                Exit Sub
            End If

            If lRow = 0 Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    If lCol = flxParams.Cols("Option").Index Then
                        flxParams.RowSel = -1
                        ' Header row 0 opens the same menu with -1 instead of a graph index.
                        ShowMenuParams(-1, flxParams.Cols("Option").Left, e.Y)
                    End If
                End If
                Exit Sub
            End If

            '---------------------------------------------------------------------------------------------
            'Parameter
            If lRow < lRowOffset Then Exit Sub

            Select Case e.Button
                Case Windows.Forms.MouseButtons.Left
                    Select Case lCol
                        Case flxParams.Cols("Option").Index
                            ' The add menu opens only when the Option cell shows an image, so data
                            ' rows without the icon ignore the click.
                            If flxParams.GetCellImage(lRow, lCol) IsNot Nothing Then
                                'Liste: Menü zum hinzufügen anzeigen
                                ShowMenuParams(CInt(flxParams.Rows(lRow).UserData), flxParams.Cols("Option").Left, e.Y)
                            End If

                        Case flxParams.Cols("Min").Index, flxParams.Cols("Max").Index
                            ' Min and Max cells start editing only if the column allows it and the
                            ' graph is not a binary one shown in binary chart mode; sender is
                            ' typed Object, so Cols, StartEditing and Editor are late-bound calls.
                            If sender.Cols(lCol).AllowEditing AndAlso Not (sGraph(CInt(flxParams.Rows(lRow).UserData)).bIsBinary And bBinaryChartMode) Then
                                sender.StartEditing(lRow, lCol)
                                ' Assigning an empty ContextMenu replaces the default menu of the
                                ' editor, so a right click while editing shows no menu.
                                If sender.Editor IsNot Nothing Then sender.Editor.ContextMenu = New ContextMenu
                            End If

                    End Select

                Case Windows.Forms.MouseButtons.Right
                    ' Renaming needs bNORROLIXDevelopment and a writable database.
                    If bNORROLIXDevelopment AndAlso lCol = flxParams.Cols("Name").Index AndAlso bDataBaseIsReadOnly = False Then
                        ' The Name cell is selected and brought into view before cmChangeName
                        ' opens at the left edge of the Name column.
                        flxParams.Select(lRow, lCol, True)
                        ShowMenu(cmChangeName, flxParams, flxParams.Cols("Name").Left, e.Y)
                    End If

            End Select

        Else
            ' Without a loaded database, or when the press hits no row, any row selection is
            ' cleared.
            flxParams.RowSel = -1

        End If
    End Sub

    ''' <summary>
    ''' Hovering the Option cell of row 0 or a data row paints it with the shared "New" style, which
    ''' is created on demand; hovering the Color cell of a visible data graph bolds its row and
    ''' highlights its chart series.
    ''' </summary>
    Private Sub FlxParams_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles flxParams.MouseEnterCell
        If e.Col = flxParams.Cols("Option").Index AndAlso (e.Row = 0 OrElse e.Row >= lRowOffset) Then
            If flxParams.Styles("New") Is Nothing Then flxParams.Styles.Add("New")

            Dim s = flxParams.Styles("New")
            s.BackColor = SystemColors.ControlDark
            flxParams.SetCellStyle(e.Row, e.Col, s)


        Else

            If Not flxParams.Rows(e.Row).IsNode _
                    AndAlso e.Col = flxParams.Cols("Color").Index _
                    AndAlso e.Row >= lRowOffset Then
                Dim lIndex As Integer
                lIndex = CInt(flxParams.Rows(e.Row).UserData)

                ' The bold check keeps repeated enter events from building new fonts and setting
                ' the highlight again for a row that is already highlighted.
                If sGraph(lIndex).bVisible AndAlso Not flxParams.Rows(e.Row).Style.Font.Bold Then

                    flxParams.Rows(e.Row).StyleNew.Font =
                            New Font(flxParams.Rows(e.Row).Style.Font, FontStyle.Bold)
                    ' In XY mode the graph index addresses FreeformPointLineSeries; otherwise it
                    ' addresses PointLineSeries, whose event marker labels are also made bold.
                    If bXYChartMode Then
                        lnChartMain.ViewXY.FreeformPointLineSeries(lIndex).SetHighlight()
                    Else
                        Dim m As Integer
                        If lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers.Count > 0 Then
                            For m = 0 To lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers.Count - 1
                                With lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers(m)
                                    .Label.Font = New Font(.Label.Font, FontStyle.Bold)
                                End With
                            Next
                        End If

                        lnChartMain.ViewXY.PointLineSeries(lIndex).SetHighlight()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reverses the enter handler: the "New" style is removed from the grid, and a bold, visible
    ''' data row goes back to regular font with its series highlight removed.
    ''' </summary>
    Private Sub flxParams_MouseLeaveCell(sender As Object, e As RowColEventArgs) Handles flxParams.MouseLeaveCell
        If e.Col = flxParams.Cols("Option").Index And (e.Row = 0 Or e.Row >= lRowOffset) Then
            If flxParams.Styles("New") IsNot Nothing Then flxParams.Styles.Remove("New")
        Else
            ' The row count check comes first because the row may no longer exist when the grid
            ' was rebuilt while the mouse was over it.
            If e.Row < flxParams.Rows.Count AndAlso Not flxParams.Rows(e.Row).IsNode _
                    AndAlso e.Col = flxParams.Cols("Color").Index And e.Row >= lRowOffset Then
                Dim lIndex As Integer
                lIndex = CInt(flxParams.Rows(e.Row).UserData)
                If sGraph(lIndex).bVisible AndAlso flxParams.Rows(e.Row).Style.Font.Bold Then
                    flxParams.Rows(e.Row).StyleNew.Font =
                            New Font(flxParams.Rows(e.Row).Style.Font, FontStyle.Regular)
                    If bXYChartMode Then
                        lnChartMain.ViewXY.FreeformPointLineSeries(lIndex).RemoveHighlight()
                    Else
                        Dim m As Integer
                        If lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers.Count > 0 Then
                            For m = 0 To lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers.Count - 1
                                With lnChartMain.ViewXY.PointLineSeries(lIndex).SeriesEventMarkers(m)
                                    .Label.Font = New Font(.Label.Font, FontStyle.Regular)
                                End With
                            Next
                        End If

                        lnChartMain.ViewXY.PointLineSeries(lIndex).RemoveHighlight()
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Data rows may only be edited in columns with AllowEditing, and the selection highlight is
    ''' turned off while the editor is open; above lRowOffset only the Color cell of row 1 is
    ''' blocked.
    ''' </summary>
    Private Sub flxParams_StartEdit(sender As Object, e As RowColEventArgs) Handles flxParams.StartEdit
        If e.Row >= lRowOffset Then
            If flxParams.Cols(e.Col).AllowEditing Then
                flxParams.HighLight = HighLightEnum.Never
            Else
                e.Cancel = True
            End If
        Else
            If e.Row = 1 And e.Col = flxParams.Cols("Color").Index Then e.Cancel = True
        End If
    End Sub
    Private Sub flxParams_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles flxParams.ValidateEdit
        'Default-Texte der Textboxen eintragen
        If e.Col = flxParams.Cols("Min").Index Or e.Col = flxParams.Cols("Max").Index Then
            ' Min and Max edits are passed to flxParams_KeyDownEdit as a made-up Enter key press,
            ' so ending an edit any way goes through the same path as pressing Enter.
            flxParams_KeyDownEdit(flxParams, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))

        Else
            ' After a name edit the Name column is locked again, and the editor text is set to the
            ' stored sName of that graph.
            If e.Col = flxParams.Cols("Name").Index And e.Row >= lRowOffset Then
                flxParams.Cols("Name").AllowEditing = False
                Dim tb As TextBox
                tb = CType(flxParams.Editor, TextBox)
                ' The Nothing check covers the case where no editor is open.
                If tb Is Nothing Then Exit Sub
                Dim lIndex As Integer
                lIndex = CInt(flxParams.Rows(e.Row).UserData)
                tb.Text = sGraph(lIndex).sName
            End If
        End If
    End Sub
    ''' <summary>
    ''' The timer turns itself off at the first tick, so each time it is enabled it produces exactly
    ''' one redraw.
    ''' </summary>
    Private Sub tmrZoom_Tick(sender As Object, e As EventArgs) Handles tmrZoom.Tick
        tmrZoom.Enabled = False
        If bXYChartMode = False Then
            ' Converts the wheel range from chart units into stored time. With a factor of 60, a
            ' range of 2 to 10 gives a start of 120 and a time base of 480.
            fDisplayStart = fWheelZoomMin * fTimeBaseFactor
            fTimeBase = (fWheelZoomMax - fWheelZoomMin) * fTimeBaseFactor
            ShowInChart(fWheelZoomMin, fWheelZoomMax, True)
        Else
            ' In XY mode the window already held in fDisplayStart and fTimeBase is redrawn
            ' unchanged.
            ShowInChart(fDisplayStart, fDisplayStart + fTimeBase, True)
        End If
    End Sub

    Private Sub frmDBViewer_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The caption is set again on every size change.
        SetCaption()
    End Sub

    ''' <summary>
    ''' Returns True when a new source is ready. Several .recdb files go to MergeRecDBs. A single
    ''' .recdb is taken only if it differs from the path and name stored in sFileDlg(31), which are
    ''' then updated, so picking the current file again returns False. For any other extension,
    ''' .rec, or .csv when bCSVImportAllowed is set, all chosen files go to ConvertFilesToRecDB.
    ''' </summary>
    Private Function GetRecorderFileName() As Boolean
        Dim bRes As Boolean
        Dim frm As New DummyForm
        Dim dlg As New OpenFileDialog

        Try
            bRes = False
            With dlg
                .FileName = sFileDlg(31).sFileName
                .InitialDirectory = sFileDlg(31).sPath
                .Filter = sLanguage(2054) & " (*.recdb)|*.recdb|" &
                            sLanguage(40) & " (*.rec)|*.rec"
                If bCSVImportAllowed Then
                    .Filter = .Filter & "|" & sLanguage(2061) & " (*.csv)|*.csv"
                End If
                .FilterIndex = 1
                .DefaultExt = "recdb"
                .CheckFileExists = True
                .CheckPathExists = True
                .ShowReadOnly = False
                .Title = sLanguage(40)
                .Multiselect = True

                ' The dialog owner comes from CMDialog.LoadiniDialog with the helper form, and
                ' SaveiniDialog is called with that form as soon as the dialog closes, whatever
                ' the result.
                Dim res As Windows.Forms.DialogResult = .ShowDialog(CMDialog.LoadiniDialog(frm, .Title))
                CMDialog.SaveiniDialog(frm)

                If res = Windows.Forms.DialogResult.OK Then
                    ' Only the extension of FileName is checked, so that file alone decides
                    ' between merging and converting when several files of mixed types are chosen.
                    If LCase(Path.GetExtension(.FileName)) = ".recdb" Then
                        If .FileNames.Length > 1 Then
                            bRes = MergeRecDBs(.FileNames)
                        Else
                            If .FileName <> sFileDlg(31).sPath & sFileDlg(31).sFileName Then
                                sFileDlg(31).sPath = GetPath(.FileName)
                                sFileDlg(31).sFileName = GetFilename(.FileName)
                                bRes = True
                            Else
                                bRes = False
                            End If
                        End If

                    Else
                        bRes = ConvertFilesToRecDB(.FileNames, True)

                    End If
                End If
            End With

        Catch ex As Exception
            ' On an exception the full text is shown and bRes keeps its last value; the Finally
            ' block disposes the dialog and the helper form in every case.
            MessageBox.Show(ex.ToString)

        Finally
            dlg.Dispose()
            frm.Dispose()

        End Try

        Return bRes
    End Function


    'Spaltenüberschriften, Breiten usw. initialisieren
    Private Sub InitInfoGrid()
        ' lWidth adds up the widths of all columns so the grid can be sized to fit them.
        Dim lWidth As Integer = 0

        With flxInfo
            .BeginUpdate()

            'Vorherigen Inhalt löschen
            .Clear()

            'Kopfspalte hinzufügen
            .Rows.Fixed = 1

            'Darstellung der Filterzeile fest einstellen
            flxInfoFilter = New cFilterRow(flxInfo, 1, SortFlags.Descending)
            ' The filter row is built first, and its visibility follows bFilterInfoVisible.
            flxInfoFilter.Visible = bFilterInfoVisible

            .Rows(0).UserData = 0    'GraphIndex

            'Spalten hinzufügen
            .Cols.Fixed = 1
            ' With six columns and one fixed, Option is the fixed column and the other five
            ' scroll.
            .Cols.Count = 6

            'Name hinzufügen
            .Cols(0).Name = "Option"
            .Cols(1).Name = "Visible"
            .Cols(2).Name = "Id"
            .Cols(3).Name = "RecordingTime"
            .Cols(4).Name = "TotalTime"
            .Cols(5).Name = "Comment"

            'Überschrift hinzufügen
            .Cols(0).Caption = ""
            .Cols(1).Caption = ""
            .Cols(2).Caption = ""
            .Cols(3).Caption = ""
            .Cols(4).Caption = ""
            .Cols(5).Caption = ""


            'Breite anpassen
            .Cols("Option").Width = 30
            .Cols("Visible").Width = 30
            ' Widths of Id, RecordingTime, TotalTime and Comment are read from the registry under
            ' DBViewer\GridInfoPosition, with defaults of 55 and 100.
            .Cols("Id").Width = GetRegistry("DBViewer\GridInfoPosition", "Id", 55)
            .Cols("RecordingTime").Width = GetRegistry("DBViewer\GridInfoPosition", "RecordingTime", 100)
            .Cols("TotalTime").Width = GetRegistry("DBViewer\GridInfoPosition", "TotalTime", 100)
            .Cols("Comment").Width = GetRegistry("DBViewer\GridInfoPosition", "Comment", 100)

            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

            .Styles.Editor.BackColor = Color.White
            .Styles.EmptyArea.BackColor = Color.White
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

            .BackColor = Color.White
            .Styles.Focus.BackColor = .BackColor
            .Styles.Normal.Border.Color = Color.DarkGray
            .Styles.Fixed.Border.Color = Color.DarkGray
            .Styles.Fixed.BackColor = Color.White

            .Cols("Option").ImageAlign = ImageAlignEnum.CenterCenter
            .Cols("Visible").ImageAlign = ImageAlignEnum.CenterCenter
            .Cols("Visible").DataType = GetType(Boolean)
            'Breite definieren und wo modifiziert werden dürfen
            For Each co As Column In .Cols
                lWidth += co.Width
                If co.Name = "Visible" Then
                    co.AllowEditing = True
                Else
                    co.AllowEditing = False
                End If
                co.AllowDragging = False
                co.AllowResizing = True
                co.AllowSorting = True
                co.AllowFiltering = C1.Win.C1FlexGrid.AllowFiltering.ByCondition
            Next
            ' With default widths this gives 30 + 30 + 55 + 100 + 100 + 100 = 415 pixels; the
            ' Visible column still counts here even though it is hidden further down.
            .Size = New Size(lWidth, .Height)

            .AllowSorting = AllowSortingEnum.SingleColumn
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .UseCompatibleTextRendering = False

            ' This later setting replaces the white empty area set above with the system control
            ' color.
            .Styles.EmptyArea.BackColor = SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Normal.ImageAlign = ImageAlignEnum.CenterCenter
            .ScrollBars = ScrollBars.Both

            .SetCellImage(0, .Cols("Option").Index, imgList.Images("ArrowDown"))
            ' Row 0 shows the ArrowDown image and row 1 the Filter image in the Option column.
            .SetCellImage(1, .Cols("Option").Index, imgList.Images("Filter"))

            .SelectionMode = SelectionModeEnum.Row

            .Rows.DefaultSize = -1
            .Cols("Visible").Visible = False

            ' BeginUpdate and EndUpdate around all the changes make the grid redraw once at the
            ' end instead of after each step.
            .EndUpdate()
            .Refresh()

        End With

    End Sub

End Class
