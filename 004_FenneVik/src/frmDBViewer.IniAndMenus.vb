' Saves and restores the database viewer's settings through GetRegistry/SetRegistry, and builds
' its context menus. SaveIniDBViewer writes the window position, docking layout, grid column
' widths and order, display flags, chart segment heights and ten recent-file slots.
' LoadIniDBViewer reads them back with defaults, then builds the date/time format and the default
' curve color tables. On close, FormClosing saves settings and FormClosed writes values back
' before closing sDB. Each ShowMenu* routine first hides every item of one context menu, then
' makes available only the items that suit the current state before calling ShowMenu.
Imports PLC

Imports System.Globalization
Imports System.Threading

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1Sizer

Imports LightningChartLib.WinForms.Charting

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each setting is written as one SetRegistry call, and LoadIniDBViewer reads most of them back
    ''' under the same section and key names.
    ''' </summary>
    Private Sub SaveIniDBViewer()

        ' The docking layout goes into this in-memory stream and is then read back as text, so it
        ' can be stored as one registry string.
        Dim st As New IO.MemoryStream

        Try
            'save Docking settings
            If hLockClient = 0 Then IniSavePos(Me, sSection)
            ' The window position is written only while hLockClient is zero, so a locked window
            ' does not store its position.
            C1DockingTab.SaveLayout(Me, st, {})

            ' SaveLayout leaves the stream positioned after its last byte, so without this rewind
            ' ReadToEnd would return an empty string and the stored layout would be lost.
            st.Position = 0
            Dim sr As New IO.StreamReader(st)
            SetRegistry(sSection, "DockLayout", sr.ReadToEnd)

            ' Fixed columns are skipped. Widths are keyed by column name, and the order is stored
            ' as col0, col1, … holding each column's index in sParamColumnNamesInit. For example,
            ' with lFixedCols = 1, grid column 3 is saved as "col2", and if its name is the second
            ' initial name the value is 1. Array.IndexOf yields -1 for a name not found.
            For i As Int16 = lFixedCols To flxParams.Cols.Count - 1
                SetRegistry("DBViewer\GridPosition", flxParams.Cols(i).Name, flxParams.Cols(i).Width)
                'sava index of param
                SetRegistry("DBViewer\GridColumnOrderIndex", "col" & Trim(CStr(i - lFixedCols)), Array.IndexOf(sParamColumnNamesInit, flxParams.Cols(i).Name))
            Next

            'grid Info
            SetRegistry("DBViewer\GridInfoPosition", "Id", flxInfo.Cols("Id").Width)
            SetRegistry("DBViewer\GridInfoPosition", "RecordingTime", flxInfo.Cols("RecordingTime").Width)
            SetRegistry("DBViewer\GridInfoPosition", "TotalTime", flxInfo.Cols("TotalTime").Width)
            SetRegistry("DBViewer\GridInfoPosition", "Comment", flxInfo.Cols("Comment").Width)

            'grid Views
            SetRegistry("DBViewer\GridViewPosition", "Id", flxViews.Cols("Id").Width)
            SetRegistry("DBViewer\GridViewPosition", "DisplayStart", flxViews.Cols("DisplayStart").Width)
            SetRegistry("DBViewer\GridViewPosition", "TotalTime", flxViews.Cols("TotalTime").Width)
            SetRegistry("DBViewer\GridViewPosition", "Comment", flxViews.Cols("Comment").Width)

            SetRegistry(sSection, "TimebaseUnit", sTimeBaseUnit)
            SetRegistry(sSection, "MinMaxMode", bMinOffsetOrMinMax)
            SetRegistry(sSection, "Filter", bFilterVisible)
            SetRegistry(sSection, "FilterInfo", bFilterInfoVisible)
            SetRegistry(sSection, "XAxisMode", bRealDateOrTimeBase)
            SetRegistry(sSection, "RetainCurveSettings", bRetainCurveSettings)
            SetRegistry(sSection, "BinaryChartMode", bBinaryChartMode)
            SetRegistry(sSection, "DarkBackground", bDarkOrBrightBackground)
            SetRegistry(sSection, "BinarySectionSize", lBinarySectionSize)
            ' These are the heights of the main and binary axis-layout segments, and
            ' LoadIniDBViewer reads them into fChartHeightMain and fChartHeightBinary.
            SetRegistry(sSection, "ChartHeightA", lnChartMain.ViewXY.AxisLayout.Segments(0).Height)
            SetRegistry(sSection, "ChartHeightB", lnChartMain.ViewXY.AxisLayout.Segments(1).Height)
            SetRegistry(sSection, "ParamColorIsCurveColor", bParamColorIsCurveColor)
            SetRegistry(sSection, "PointsOrLines", bPointsOrLines)
            SetRegistry(sSection, "ShowStopLine", bShowStopLine)
            SetRegistry(sSection, "ShowScaleBreaks", bShowScaleBreaks)
            SetRegistry(sSection, "CombinedRangeChange", bCombinedRangeChange)

            'info button status
            SetRegistry(sSection, "ShowDataMinMax", bShowDataMinMax)
            SetRegistry(sSection, "LayoutLocked", bLayoutIsLocked)

            ' All ten slots are always written, with unused ones set to "". Entries left from a
            ' longer earlier list are therefore cleared, and the loader skips the empty slots.
            For lCount As Integer = 0 To 9
                Dim sKeyValue As String
                If lCount < sRecentFiles.Count Then sKeyValue = sRecentFiles.ElementAt(lCount) Else sKeyValue = ""
                SetRegistry("DBViewer\RecentFiles", "File" & lCount.ToString, sKeyValue)
            Next

            'auto color path
            SaveCurveColors()

        Catch expt As Exception
            ' Any exception is shown and the remaining settings, including the curve colors, are
            ' not saved.
            MessageBox.Show(expt.ToString)
        End Try


    End Sub

    'load ini-settings
    Private Sub LoadIniDBViewer()

        Dim lData As Int32, sData As String

        Try
            'loading ini-file.
            IniLoadPos(Me, sSection)

            'load docking layout
            sData = CStr(GetRegistry(sSection, "DockLayout"))
            ' With no stored layout, the layout from the DBViewerDefaultLayout resource is
            ' restored instead.
            If sData Is Nothing Then sData = My.Resources.DBViewerDefaultLayout
            Dim mStream As New IO.MemoryStream(System.Text.Encoding.Default.GetBytes(sData))

            C1DockingTab.RestoreLayout(Me, mStream)

            ' Each second argument is the default used when the key is absent.
            sTimeBaseUnit = CStr(GetRegistry(sSection, "TimebaseUnit", "s"))
            bMinOffsetOrMinMax = CBool(GetRegistry(sSection, "MinMaxMode", False))
            bFilterVisible = CBool(GetRegistry(sSection, "Filter", True))
            bFilterInfoVisible = CBool(GetRegistry(sSection, "FilterInfo", True))
            bRealDateOrTimeBase = CBool(GetRegistry(sSection, "XAxisMode", True))
            bRetainCurveSettings = CBool(GetRegistry(sSection, "RetainCurveSettings", False))
            bBinaryChartMode = CBool(GetRegistry(sSection, "BinaryChartMode", True))
            bParamColorIsCurveColor = CBool(GetRegistry(sSection, "ParamColorIsCurveColor", True))
            bPointsOrLines = CBool(GetRegistry(sSection, "PointsOrLines", False))
            bShowStopLine = CBool(GetRegistry(sSection, "ShowStopLine", True))
            bShowScaleBreaks = CBool(GetRegistry(sSection, "ShowScaleBreaks", True))
            bCombinedRangeChange = CBool(GetRegistry(sSection, "CombinedRangeChange", True))

            'info button status
            bShowDataMinMax = CBool(GetRegistry(sSection, "ShowDataMinMax", False))
            bLayoutIsLocked = CBool(GetRegistry(sSection, "LayoutLocked", False))

            ' DarkBackground is read as an integer: zero means bright, and any other value,
            ' including the default 1, means dark.
            lData = GetRegistry(sSection, "DarkBackground", 1)
            If lData = 0 Then bDarkOrBrightBackground = False Else bDarkOrBrightBackground = True

            lBinarySectionSize = GetRegistry(sSection, "BinarySectionSize", 100)
            fChartHeightMain = GetRegistry(sSection, "ChartHeightA", 9.0)
            fChartHeightBinary = GetRegistry(sSection, "ChartHeightB", 1.0)

            'correctiuon because of condition above
            If Double.IsNaN(fChartHeightMain) Or Double.IsNaN(fChartHeightBinary) Then
                ' Both heights are reset together whenever either is NaN, which restores the 9:1
                ' split between main and binary segments.
                fChartHeightMain = 9.0
                fChartHeightBinary = 1.0
            End If

            'recent files
            'recent list
            For lCount As Integer = 0 To 9
                ' Empty slots are skipped, so gaps left by SaveIniDBViewer do not add blank
                ' entries.
                Dim sKeyValue As String = GetRegistry("DBViewer\RecentFiles", "File" & lCount.ToString, "")
                If sKeyValue <> "" Then AddToRecentFileList(sKeyValue, True)
            Next
            ' The recent-file button is built only after the whole list has been loaded.
            RecentFilesToButton()

            'Datetime
            sDateTimeFormat = " " & CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & vbNewLine & _
                CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern & _
                String.Format("{0}fff", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)

            ' The date/time format above has a leading space, the short date, a line break, the
            ' long time, then the decimal separator and milliseconds. For de-DE that gives "
            ' dd.MM.yyyy", a new line, then "HH:mm:ss,fff". The color tables mix converted
            ' constants with fixed OLE color integers.
            lDefaultColorDark = {
                ColorTranslator.ToOle(kDarkColor0),
                ColorTranslator.ToOle(kDarkColor1),
                ColorTranslator.ToOle(kDarkColor2),
                ColorTranslator.ToOle(kDarkColor3),
                ColorTranslator.ToOle(kDarkColor4),
                ColorTranslator.ToOle(kDarkColor5),
                ColorTranslator.ToOle(kDarkColor6),
                8388736, 12632256, 33023, 154899, 16611700, 245365, 8388790, 505080, 192,
                3302310, 909500, &H808000, 16711900, &HFFFF&, 16748574, 10156544, 3509470, 10917650, 9900710, 3750348, 3787855,
                14264915, 2542746, 224396, 8026634, 13904469, 6886242, 5341281, 9508925
            }
            lDefaultColorBright = {
                ColorTranslator.ToOle(kBrightColor0),
                ColorTranslator.ToOle(kBrightColor1),
                ColorTranslator.ToOle(kBrightColor2),
                &H8000&, &HFFFF&, &H800040, &HFF00&, &HFFFF00, &HFF00FF, 33023, 8388736, 192, 5005000, 50050, 9998600, 505080, 9299, &H8080&,
                16711900, 16611700, 5526682, 6721631, 12220513, 7314115, 10985565, 10509735, 7434682, 7453308, 12691838, 6797985, 5671578, 9539929, 12478847, 9002629, 8230021, 10313843
            }

        Catch expt As Exception
            MessageBox.Show(expt.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' NaN returns "NaN". In hex mode, the value goes through Hex, is padded with four zeros and
    ''' keeps its last four characters, so 255 gives "00FF" and higher digits are dropped. Otherwise
    ''' sFormat is inserted into a composite format, so "0.00" turns 3.14159 into "3.14". An error
    ''' returns "".
    ''' </summary>
    Public Function GetGraphFormat(Index As Short, fValue As Double) As String

        Try
            If Double.IsNaN(fValue) Then Return "NaN"

            If sGraph(Index).bHexValue Then
                Return RightString("0000" & Hex(fValue), 4)
            Else
                Return String.Format("{0:" & sGraph(Index).sFormat & "}", fValue)
            End If

        Catch expt As Exception
            MessageBox.Show(expt.ToString)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' SaveIniDBViewer runs before LockUnlock, so if the window is locked, hLockClient is still
    ''' nonzero during the save and the window position is not written.
    ''' </summary>
    Private Sub frmDBViewer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Mono disposes an MDI child before FormClosed, so the window position, grids and layout
        ' are saved (and the window unlocked) while the form still stands.
        SaveIniDBViewer()
        'unlock app if locked
        If hLockClient <> 0 Then LockUnlock()

    End Sub

    Private Sub frmDBViewer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Values are written back while sDB is still open. The database is closed only after that.
        UpdateDBValues(True, True)
        ' Clearing sDB makes the menu routines treat the viewer as having no open database.
        If sDB IsNot Nothing Then sDB.Close() : sDB = Nothing
        bDBViewerActive = False

    End Sub

    ''' <summary>
    ''' Over an annotation, only delete is offered, plus edit when the annotation's assigned Y axis
    ''' index is below lGridAxisIndex. The annotation's index is kept in lAnnotationBeneathMenu.
    ''' Elsewhere, add annotation is offered, along with the curve scale items.
    ''' </summary>
    Private Sub ShowMenuAnnotation(lXPos As Integer, lYPos As Integer)

        Try
            'disable all
            For Each row As ToolStripItem In cmAnnotation.Items : row.Available = False : Next

            'select if on annotation
            If bMouseOverAnnotation Then
                lAnnotationBeneathMenu = GetSelectedAnnotation()
                mnuDeleteAnnotation.Available = True
                If lnChartMain.ViewXY.Annotations(lAnnotationBeneathMenu).AssignYAxisIndex < lGridAxisIndex Then
                    mnuEditAnnotation.Available = True
                End If
            Else
                'anotation puts x and y
                mnuAddAnnotation.Available = True
                ' The scale items are hidden only when binary chart mode is on and the series
                ' under the mouse is binary. With bBinaryChartMode False, they show for every
                ' series.
                If bBinaryChartMode = False OrElse sGraph(lMouseOverSeriesNo).bIsBinary = False Then
                    mnuCurveScaleToDefault2.Available = True
                    mnuCurveScaleToFit2.Available = True
                End If
            End If

            ShowMenu(cmAnnotation, lnChartMain, lXPos, lYPos)

        Catch expt As Exception
            MessageBox.Show(expt.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Several items get a Tag from sLanguage that depends on a flag, so the same item carries a
    ''' different text for each state.
    ''' </summary>
    Private Sub ShowMenuMainChart(lXPos As Integer, lYPos As Integer)

        Dim bDisableCurveMenu As Boolean, bEnableCurveMenu As Boolean

        Try
            'disable all
            For Each row As ToolStripItem In cmChartMain.Items : row.Available = False : Next

            'select if real Datetime or time base pointer
            If sDB IsNot Nothing Then
                ' Curve items such as copy, print and scale require an open database and at least
                ' one visible graph. With no visible graph, bDisableCurveMenu keeps them hidden.
                If Array.Exists(sGraph, Function(f) f.bVisible = True) Then
                    bEnableCurveMenu = Array.Exists(sGraph, Function(f) f.bVisible = False)
                Else
                    bDisableCurveMenu = True
                    bEnableCurveMenu = False
                End If

                'curves
                If Not bDisableCurveMenu Then
                    mnuCopyToClipboard.Available = True
                    mnuPrintCurve.Available = True
                    ' Export and save section are offered only when recordings are not combined.
                    If bCombineRecordings = False Then mnuExportData.Available = True
                    If bCombineRecordings = False Then mnuSaveSection.Available = True
                    mnuScaleAllToFit.Available = True
                    mnuScaleAllToDefault.Available = True
                End If
            End If

            'Time- and dateBase
            If bCombineRecordings = False Then
                mnuRealDateOrTimeStamp.Available = True
                ' The same bRealDateOrTimeBase value maps to opposite texts in XY mode and in time
                ' mode.
                If bXYChartMode Then
                    If bRealDateOrTimeBase Then mnuRealDateOrTimeStamp.Tag = sLanguage(2079) Else mnuRealDateOrTimeStamp.Tag = sLanguage(2075)
                Else
                    If bRealDateOrTimeBase Then mnuRealDateOrTimeStamp.Tag = sLanguage(2075) Else mnuRealDateOrTimeStamp.Tag = sLanguage(2079)
                End If
            End If

            'lock/unlock
            mnuUnlock.Available = True
            ' hLockClient is tested as a Boolean here, so any nonzero handle selects the first
            ' text.
            If hLockClient Then mnuUnlock.Tag = sLanguage(2159) Else mnuUnlock.Tag = sLanguage(2158)

            'background color dark or bright
            mnuBackground.Available = True
            If bDarkOrBrightBackground Then mnuBackground.Tag = sLanguage(2118) Else mnuBackground.Tag = sLanguage(2119)

            'binary chart mode
            If lBinaryCurveCount > 0 Then
                ' The binary series toggle appears only when at least one binary curve exists.
                mnuBinarySeries.Available = True
                If bBinaryChartMode Then mnuBinarySeries.Tag = sLanguage(2121) Else mnuBinarySeries.Tag = sLanguage(2120)
            End If

            If bXYChartMode Then
                mnuPointsOrLines.Available = True
                If bPointsOrLines Then mnuPointsOrLines.Tag = sLanguage(2141) Else mnuPointsOrLines.Tag = sLanguage(2142)
            End If

            If bXYChartMode = False Then
                mnuStopLines.Available = True
                'logic must be inverted: StopLine = True -> show shown line
                If bShowStopLine Then mnuStopLines.Tag = sLanguage(2000) Else mnuStopLines.Tag = sLanguage(2155)
            End If

            'ScaleBreaks: if scale breaks exist -> show menu
            If bXYChartMode = False AndAlso (lnChartMain.ViewXY.XAxes(0).ScaleBreaks.Count > 0 OrElse lnChartRange.ViewXY.XAxes(0).ScaleBreaks.Count > 0) Then
                ' Scale breaks are offered only outside XY mode, and only when the X axis of the
                ' main chart or the range chart has at least one break.
                mnuScaleBreaks.Available = True
                If bShowScaleBreaks Then mnuScaleBreaks.Tag = sLanguage(2168) Else mnuScaleBreaks.Tag = sLanguage(2167)
            End If

            'hide data band
            If lnChartMain.ViewXY.Bands(0).Visible AndAlso lnChartMain.ViewXY.Bands(0).IsPositionOver(lXPos, lYPos, False) Then mnuHideDataBand.Available = True

            ' Inserting an indicator and adding a view need a writable database. Updating a view
            ' also needs at least one view and a current view index of zero or more.
            If bDataBaseIsReadOnly = False Then mnuInsertDataIndicator.Available = True
            If bDataBaseIsReadOnly = False Then mnuAddView.Available = True
            If lViewCount > 0 AndAlso lCurrentView >= 0 AndAlso bDataBaseIsReadOnly = False Then mnuUpdateView.Available = True
            mnuRestoreDefaultLayout.Available = True
            mnuLockLayout.Available = True
            ' The check mark mirrors bLayoutIsLocked, which SaveIniDBViewer stores as
            ' LayoutLocked.
            If bLayoutIsLocked Then mnuLockLayout.Checked = True Else mnuLockLayout.Checked = False

            ShowMenu(cmChartMain, lnChartMain, lXPos, lYPos)

        Catch expt As Exception
            MessageBox.Show(expt.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Without an open database the menu is not shown at all. An lIndex of -1 offers only adding a
    ''' view, and any other index offers show, delete and update for that view.
    ''' </summary>
    Private Sub ShowMenuViewsInfo(lIndex As Integer, lXPos As Integer, lYPos As Integer)

        Try
            'disable all
            For Each row As ToolStripItem In cmViewsInfo.Items : row.Available = False : Next

            If Not sDB Is Nothing Then

                If lIndex = -1 Then
                    mnuAddViewGrid.Available = True
                Else
                    mnuShowView.Available = True
                    mnuDeleteView.Available = True
                    mnuUpdateViewGrid.Available = True
                End If
                ShowMenu(cmViewsInfo, flxViews, lXPos, lYPos)
            End If

        Catch expt As Exception
            MessageBox.Show(expt.ToString)
        End Try

    End Sub


End Class
