' Lets the user find where a series reaches its minimum or maximum: opening the Min or Max
' dropdown fills it with the ranges from FindDataValue, hovering an entry moves band 0 of the main
' chart over that range, and clicking an entry keeps the band visible after the menu closes. The
' file also adds labelled event markers to chart series, turns error bit masks into text using
' dictionaries read from a .par file, and supplies values for virtual (formula) series.
' GetSeriesValue and its siblings read the shared lVirtualSeriesPointIndex, which
' GetVirtualSeriesValue sets before each evaluation. CheckVirtualSeries must run first, because it
' validates a formula, rewrites its references to sGraph indexes and stores the formula that later
' evaluations use.
Imports System.Globalization
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting


Partial Friend Class frmDBViewer
    Inherits Form

    ''' <summary>
    ''' Runs when either dropdown opens and rebuilds its items each time, for the series whose row
    ''' is selected in flxParams (the row's UserData holds the sGraph index).
    ''' </summary>
    Private Sub mnuFindData_Click(sender As Object, e As EventArgs) Handles mnuFindDataMin.DropDownOpening, mnuFindDataMax.DropDownOpening
        Dim lSeriesNo As Integer = CInt(flxParams.Rows(flxParams.RowSel).UserData)
        Dim sDateTime As String
        Dim sRangeStart As Date
        Dim sRangeEnd As Date
        Dim sDateTimeFormat As String

        Dim lCount As Integer = 0


        ' Resetting this means the band is hidden again on close unless an item gets clicked while
        ' this dropdown is open.
        bBandMinMaxPersistant = False
        Dim fValue As Double
        If sender Is mnuFindDataMin Then
            fValue = sGraph(lSeriesNo).fDataMin
        Else
            fValue = sGraph(lSeriesNo).fDataMax
        End If

        ' sIDRanges is shared with mnuFindData_MouseEnter, which indexes it by item Tag, so the
        ' items built below must follow its order.
        sIDRanges = FindDataValue(lSeriesNo, fValue)


        ' sender is declared as Object, so DropDownItems is resolved late; clearing removes the
        ' entries from the previous opening.
        sender.DropDownItems.Clear()
        For Each sIDRange As sIDRangeStruct In sIDRanges

            If bRealDateOrTimeBase Then
                sRangeStart = Date.FromOADate(sIDRange.fStartRealDate)
                sRangeEnd = Date.FromOADate(sIDRange.fEndRealDate)
                ' When both ends fall on the same calendar day only the time with milliseconds is
                ' shown, otherwise the short date comes first. For example, a range from
                ' 10:15:02.125 to 10:15:03.000 on one day shows "10:15:02.125 to 10:15:03.000"
                ' with a "HH:mm:ss" long time pattern and "." as the decimal separator.
                If sRangeStart.Day = sRangeEnd.Day AndAlso sRangeStart.Month = sRangeEnd.Month AndAlso sRangeStart.Year = sRangeEnd.Year Then
                    sDateTimeFormat = CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern & String.Format("{0}fff", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                Else
                    sDateTimeFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern & String.Format("{0}fff", NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
                End If
                sDateTime = sRangeStart.ToString(sDateTimeFormat)
                ' A range with equal start and end IDs is a single point, so only one time is
                ' shown.
                If sIDRange.lStartID <> sIDRange.lEndID Then
                    sDateTime &= " to " & sRangeEnd.ToString(sDateTimeFormat)
                End If
            Else
                ' Without a real date base the timestamp is scaled by fTimeBaseFactor and shown
                ' with three decimals, e.g. 12345 with a factor of 1000 gives "12.345".
                sDateTime = (sIDRange.fStartTimeStamp / fTimeBaseFactor).ToString("0.000")
                If sIDRange.lStartID <> sIDRange.lEndID Then
                    sDateTime &= " to " & (sIDRange.fEndTimeStamp / fTimeBaseFactor).ToString("0.000")
                End If
            End If

            lCount += 1

            ' Prefixes a right-aligned two-character position, e.g. " 3: 12.345".
            sDateTime = String.Format("{0,2}", lCount.ToString) & ": " & sDateTime

            Dim mNewItem As New ToolStripMenuItem()
            mNewItem.Text = sDateTime
            ' Zero-based index into sIDRanges, read back by mnuFindData_MouseEnter.
            mNewItem.Tag = lCount - 1
            AddHandler mNewItem.MouseEnter, AddressOf mnuFindData_MouseEnter
            sender.DropDownItems.Add(mNewItem)
            ' Caps the list at kMaxDataMinMax items. If there are more ranges, an info line from
            ' sLanguage(2182) is added, with xxx replaced by the cap and yyy by the total. It gets
            ' Tag -1 and no MouseEnter handler. For example, with a cap of 20 and 35 ranges, the
            ' list stops after the 20th entry.
            If lCount >= kMaxDataMinMax AndAlso sIDRanges.Count > kMaxDataMinMax Then
                Dim mMoreItem As New ToolStripMenuItem()
                mMoreItem.Text = Replace(Replace(sLanguage(2182), "xxx", kMaxDataMinMax.ToString), "yyy", sIDRanges.Count.ToString)
                mMoreItem.Tag = -1
                sender.DropDownItems.Add(mMoreItem)
                Exit For
            End If
        Next sIDRange

        ' The band title shows the series number, name, formatted value and unit. The band itself
        ' becomes visible only when an entry is hovered.
        lnChartMain.ViewXY.Bands(0).Title.Text = sGraph(lSeriesNo).lNumber.ToString & " " & sGraph(lSeriesNo).sName & " = " & GetGraphFormat(CShort(lSeriesNo), fValue) & " " & sGraph(lSeriesNo).sUnit


    End Sub

    ''' <summary>
    ''' Moves band 0 over the hovered range and keeps it in sDataMinMaxRange. Real dates (OLE
    ''' Automation values) are divided by fTimeBaseMin and plain timestamps by fTimeBaseFactor, the
    ''' same scaling the menu text uses.
    ''' </summary>
    Private Sub mnuFindData_MouseEnter(sender As Object, e As EventArgs)
        sDataMinMaxRange = sIDRanges(CInt(sender.tag))
        With lnChartMain.ViewXY.Bands(0)
            If bRealDateOrTimeBase Then
                .SetValues(sDataMinMaxRange.fStartRealDate / fTimeBaseMin, sDataMinMaxRange.fEndRealDate / fTimeBaseMin)
            Else
                .SetValues(sDataMinMaxRange.fStartTimeStamp / fTimeBaseFactor, sDataMinMaxRange.fEndTimeStamp / fTimeBaseFactor)
            End If
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Hides the band when either dropdown closes, unless a click has made it persistent.
    ''' </summary>
    Private Sub mnuFindData_DropDownClosed(sender As Object, e As EventArgs) Handles mnuFindDataMin.DropDownClosed, mnuFindDataMax.DropDownClosed
        If Not bBandMinMaxPersistant Then
            lnChartMain.ViewXY.Bands(0).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the band as persistent so DropDownClosed leaves it shown, and closes the cmParams
    ''' context menu.
    ''' </summary>
    Private Sub mnuFindData_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuFindDataMin.DropDownItemClicked, mnuFindDataMax.DropDownItemClicked
        bBandMinMaxPersistant = True
        cmParams.Hide()
    End Sub

    ''' <summary>
    ''' Hides the band from the menu, which is how a band kept visible by a click is removed.
    ''' </summary>
    Private Sub mnuHideDataBand_Click(sender As Object, e As EventArgs) Handles mnuHideDataBand.Click
        lnChartMain.ViewXY.Bands(0).Visible = False
    End Sub

    ''' <summary>
    ''' Attaches a labelled marker to PointLineSeries(lSeriesNo) of the given chart. The font and
    ''' symbol sizes depend on the chart's name: lnChartPrint gives an 20 pt font and a 25 symbol,
    ''' lnChartRange gives 4 pt and 5, and any other chart gives 8 pt and 10.
    ''' </summary>
    Private Sub AddEventMarker(ByRef ChartName As LightningChart, ByVal lSeriesNo As Integer, ByVal sText As String, ByVal fXPos As Double, ByVal fYPos As Double)
        'event marker
        Dim oMarker As New LightningChartLib.WinForms.Charting.EventMarkers.SeriesEventMarker(ChartName.ViewXY.PointLineSeries(lSeriesNo))
        Dim fPrintOutputScaleFactor As Double

        Select Case ChartName.Name
            Case "lnChartPrint"
                fPrintOutputScaleFactor = 2.5
            Case "lnChartRange"
                fPrintOutputScaleFactor = 0.5
            Case Else
                fPrintOutputScaleFactor = 1
        End Select

        ' The font uses the name and character set of sDesktopFont, with a base size of 8 points
        ' times the scale factor.
        oMarker.Label.Font = New Font(sDesktopFont.sName, CSng(fPrintOutputScaleFactor * 8), FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)

        'text color as graph color
        oMarker.Label.Color = ChartName.ViewXY.PointLineSeries(lSeriesNo).LineStyle.Color

        oMarker.Label.Text = sText
        oMarker.Label.HorizontalAlign = LightningChartLib.WinForms.Charting.AlignmentHorizontal.Right
        oMarker.Label.VerticalAlign = LightningChartLib.WinForms.Charting.AlignmentVertical.Bottom

        oMarker.ClipInsideGraph = True
        ' XValue and YValue are data coordinates. ClipInsideGraph stops the marker from being
        ' drawn outside the graph area.
        oMarker.XValue = fXPos
        oMarker.YValue = fYPos

        ' Define position of the event marker to be above the point data.
        oMarker.HorizontalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerHorizontalPosition.LeftOfData
        oMarker.VerticalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerVerticalPosition.AboveData

        ' Customize the marker symbol.
        oMarker.Symbol.Color1 = ChartName.ViewXY.PointLineSeries(lSeriesNo).LineStyle.Color
        ' Color1 matches the series line and Color2 is transparent.
        oMarker.Symbol.Color2 = Color.Transparent
        oMarker.Symbol.Width = 10 * fPrintOutputScaleFactor
        'symbol height = width
        oMarker.Symbol.Height = 10 * fPrintOutputScaleFactor
        oMarker.Symbol.Shape = LightningChartLib.WinForms.Charting.SeriesMarkerPointShape.PointingRightDown
        ' The symbol uses the PointingRightDown shape, rotated by 45.
        oMarker.Symbol.Angle = 45
        ChartName.ViewXY.PointLineSeries(lSeriesNo).SeriesEventMarkers.Add(oMarker)

    End Sub

    ''' <summary>
    ''' Builds one line for each set bit among bits 0 to 13; higher bits are not reported. Each line
    ''' is " [n] " passed through RightString with width 5, followed by the bit's description. For
    ''' example, 5 (binary 101) gives two lines, for bits 0 and 2.
    ''' </summary>
    Private Function GetErrorsDescriptionRecDB(ByVal lHexValue As Integer, ByVal lParamNumber As Integer) As String

        'return all bits from lHexValue
        Dim sErrors As String = String.Empty
        Dim lBitValue As Integer = 1
        Dim lBitNo As Integer = 0
        Do
            ' The Integer result of the And converts to True when it is nonzero, meaning the bit
            ' is set.
            If (lBitValue And lHexValue) Then
                'error flag found in error number lError
                If sErrors <> String.Empty Then
                    sErrors &= vbNewLine
                End If
                sErrors &= RightString(" [" & lBitNo & "] ", 5) & GetErrorBitDescriptionRecDB(lParamNumber, lBitNo)

                'clear bit
                lHexValue = lHexValue And Not lBitValue
                ' Clearing each reported bit lets the loop stop as soon as no set bits remain.
                If lHexValue = 0 Then Exit Do
            End If
            lBitValue = lBitValue * 2
            lBitNo += 1
        Loop While lBitNo <= 13
        GetErrorsDescriptionRecDB = sErrors

    End Function

    ''' <summary>
    ''' Maps the parameter to its error number and then to that number's array of bit texts. A
    ''' parameter with no error definition gives an empty string.
    ''' </summary>
    Private Function GetErrorBitDescriptionRecDB(ByVal lParamNumber As Integer, ByVal lBitNo As Integer) As String
        Dim lErrorNumber As Integer
        If sErrorNumbersDictRecDB.TryGetValue(lParamNumber, lErrorNumber) Then
            Return CStr(sErrorBitsDictRecDB(lErrorNumber).GetValue(lBitNo))
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Loads the error definitions from a .par file into the two dictionaries. Both are cleared
    ''' first, so if no file is found they stay empty. The search order is the path from the
    ''' registry, then the read-only application data path, then the application path. File names
    ''' are joined directly onto each path, so the path must end with a separator.
    ''' </summary>
    Private Sub ReadParFileDB(sFileName As String)

        Dim sStringTemp As String = ""
        Dim lLineNo As Integer
        Dim bFileExist As Boolean = False
        Dim sParPath As String
        Dim sFileLines() As String

        sErrorBitsDictRecDB.Clear()
        sErrorNumbersDictRecDB.Clear()

        sFileName = sFileName & ".par"

        'first try to find in path read from registry
        sParPath = CStr(GetRegistryValue(&H80000002, "Software\FenneVik 2000\Options", "ParFilePath", ""))
        If Directory.Exists(sParPath) Then
            bFileExist = CheckFileExistAsync(sParPath & sFileName, 200L)
        End If

        'next try to find in app data path
        If Not bFileExist Then
            sParPath = sApplicationDataPathReadOnly
            If Directory.Exists(sParPath) Then
                bFileExist = CheckFileExistAsync(sParPath & sFileName, 200L)
            End If
        End If

        'last try application path
        If Not bFileExist Then
            sParPath = sApplicationPath
            bFileExist = CheckFileExistAsync(sParPath & sFileName, 200L)
        End If

        If bFileExist Then
            sFileLines = OpenParFile(sParPath & sFileName)
            ' Scans for "[Error]" section headers and passes the lines and the position just after
            ' each header to GetErrorDefinition, which fills both dictionaries.
            Do While lLineNo < UBound(sFileLines)

                sStringTemp = sFileLines(lLineNo)
                lLineNo += 1
                If sStringTemp = "[Error]" Then
                    GetErrorDefinition(sFileLines, lLineNo, sErrorNumbersDictRecDB, sErrorBitsDictRecDB, False)
                End If
            Loop
        End If

    End Sub
    ''' <summary>
    ''' Returns NaN if the parser is in an error state, or if the series or point is out of range.
    ''' With bGetVirtualSeriesByDataTableOrPoints set, the value comes from the export DataTable
    ''' column "Parameter&lt;n&gt;". Otherwise it comes from lnChart: PointLineSeries for the range
    ''' chart or outside XY mode, FreeformPointLineSeries in XY mode.
    ''' </summary>
    Public Function GetSeriesValue(ByVal lSeriesNo As Integer, lPointIndex As Integer) As Double
        Dim fValue As Double = Double.NaN

        If Not mParse.IsError() Then

            If bGetVirtualSeriesByDataTableOrPoints Then

                'special case export data in massdata
                'get value from Datatable
                If sExportDataSource.Columns.Contains("Parameter" & lSeriesNo.ToString) _
                    AndAlso lPointIndex < sExportDataSource.Rows.Count Then

                    ' CDbl converts the untyped cell value.
                    fValue = CDbl(sExportDataSource.Rows(lPointIndex)("Parameter" & lSeriesNo.ToString))
                End If

            Else
                'get value from points
                If lSeriesNo >= 0 AndAlso lSeriesNo < lParamsCount Then
                    If lnChart.Name = "lnChartRange" OrElse Not bXYChartMode Then

                        If lSeriesNo < lnChart.ViewXY.PointLineSeries.Count Then

                            If lPointIndex < lnChart.ViewXY.PointLineSeries(lSeriesNo).PointCount Then
                                fValue = lnChart.ViewXY.PointLineSeries(lSeriesNo).Points(lPointIndex).Y
                            End If
                        End If
                    Else
                        If lSeriesNo < lnChart.ViewXY.FreeformPointLineSeries.Count Then

                            If lPointIndex < lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).PointCount Then
                                fValue = lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).Points(lPointIndex).Y
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return fValue
    End Function


    ''' <summary>
    ''' Uses the point that GetVirtualSeriesValue is currently evaluating.
    ''' </summary>
    Public Function GetSeriesValue(ByVal lSeriesNo As Integer) As Double
        Return GetSeriesValue(lSeriesNo, lVirtualSeriesPointIndex)
    End Function

    ''' <summary>
    ''' Averages the lAveragePointNo points that end at the current point, using the same sources as
    ''' GetSeriesValue. For example, at index 4 with a count of 3, points 2, 3 and 4 are summed and
    ''' divided by 3.
    ''' </summary>
    Public Function GetSeriesMovingAverageValue(ByVal lSeriesNo As Integer, lAveragePointNo As Integer) As Double
        ' does not support XY Diagram
        Dim fValue As Double = Double.NaN
        Dim fPointIndex As Integer
        Dim fCount As Integer = 0
        ' Ensures the window starts at index 0 or later: at index 1 with a count of 3 the check
        ' fails (1 < 2), so NaN is returned.
        If Not mParse.IsError() _
            AndAlso lVirtualSeriesPointIndex >= lAveragePointNo - 1 Then

            Dim fActualValue As Double
            'special case export data in massdata
            'get value from Datatable
            If bGetVirtualSeriesByDataTableOrPoints Then
                If sExportDataSource.Columns.Contains("Parameter" & lSeriesNo.ToString) AndAlso lVirtualSeriesPointIndex < sExportDataSource.Rows.Count Then
                    fValue = 0
                    For fPointIndex = lVirtualSeriesPointIndex - lAveragePointNo + 1 To lVirtualSeriesPointIndex
                        fActualValue = CDbl(sExportDataSource.Rows(fPointIndex)("Parameter" & lSeriesNo.ToString))
                        If Not Double.IsNaN(fActualValue) Then
                            fValue += fActualValue
                            fCount += 1
                        Else
                            ' A NaN anywhere in the window makes the whole average NaN. Setting
                            ' fCount to 0 skips the division below.
                            fValue = Double.NaN
                            fCount = 0
                            Exit For
                        End If
                    Next
                End If

            Else
                'get value from points
                If lSeriesNo >= 0 AndAlso lSeriesNo < lParamsCount Then
                    If lnChart.Name = "lnChartRange" OrElse Not bXYChartMode Then

                        If lSeriesNo < lnChart.ViewXY.PointLineSeries.Count Then

                            If lVirtualSeriesPointIndex < lnChart.ViewXY.PointLineSeries(lSeriesNo).PointCount Then
                                fValue = 0
                                For fPointIndex = lVirtualSeriesPointIndex - lAveragePointNo + 1 To lVirtualSeriesPointIndex
                                    fActualValue = lnChart.ViewXY.PointLineSeries(lSeriesNo).Points(fPointIndex).Y
                                    If Not Double.IsNaN(fActualValue) Then
                                        fValue += fActualValue
                                        fCount += 1
                                    Else
                                        fValue = Double.NaN
                                        fCount = 0
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Else
                        If lSeriesNo < lnChart.ViewXY.FreeformPointLineSeries.Count Then

                            If lVirtualSeriesPointIndex < lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).PointCount Then
                                fValue = 0
                                For fPointIndex = lVirtualSeriesPointIndex - lAveragePointNo + 1 To lVirtualSeriesPointIndex
                                    fActualValue = lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).Points(fPointIndex).Y
                                    If Not Double.IsNaN(fActualValue) Then
                                        fValue += fActualValue
                                        fCount += 1
                                    Else
                                        fValue = Double.NaN
                                        fCount = 0
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' fCount stays 0 when no window was read or a NaN was hit, so fValue is returned unchanged
        ' in those cases.
        If fCount > 0 Then
            fValue = fValue / fCount
        End If

        Return fValue
    End Function

    ''' <summary>
    ''' The previous point of the current evaluation, or NaN at the first point.
    ''' </summary>
    Public Function GetSeriesPreviousValue(ByVal lSeriesNo As Integer) As Double
        If lVirtualSeriesPointIndex > 0 Then
            Return GetSeriesValue(lSeriesNo, lVirtualSeriesPointIndex - 1)
        Else
            Return Double.NaN
        End If
    End Function

    ''' <summary>
    ''' Sets the shared point index that the series access functions read, then evaluates the
    ''' formula prepared by CheckVirtualSeries. A parser error gives NaN.
    ''' </summary>
    Private Function GetVirtualSeriesValue(ByVal lSeriesNo As Integer, ByVal lPointNo As Integer) As Double

        Dim Result As Double
        lVirtualSeriesPointIndex = lPointNo
        Result = mParse.Evaluate(sGraph(lSeriesNo).sEvalFormula)
        If mParse.IsError Then
            Result = Double.NaN
        End If

        Return Result

    End Function

    ''' <summary>
    ''' The same as GetVirtualSeriesValue, but with sEvalFormulaExport, which is prepared from the
    ''' untranslated formula.
    ''' </summary>
    Private Function GetVirtualSeriesValueForExport(ByVal lSeriesNo As Integer, ByVal lPointNo As Integer) As Double

        Dim Result As Double
        lVirtualSeriesPointIndex = lPointNo
        Result = mParse.Evaluate(sGraph(lSeriesNo).sEvalFormulaExport)
        If mParse.IsError Then
            Result = Double.NaN
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Validates the virtual series formula and records its dependencies. It points lnChart at the
    ''' main chart, rewrites IDs to sGraph indexes, and rejects reference errors. It then
    ''' test-evaluates the prepared formula with the data-access function names swapped for
    ''' TestFormula, so the check does not read series data. The eval formulas are stored only if no
    ''' error was flagged.
    ''' </summary>
    Private Sub CheckVirtualSeries(ByVal lSeriesNo As Integer)

        Dim lIndexLeft As Integer
        Dim lIndexRight As Integer
        Dim lSeriesNoFound As Integer
        Dim sFormulaTmp As String
        Dim sEvalFormula As String

        lnChart = lnChartMain
        sGraph(lSeriesNo).bVirtualSeriesError = False

        'first replace [name] reference by [#Series1] reference
        sFormulaTmp = FormulaIdToSeriesNo(sGraph(lSeriesNo).sVirtualSeriesFormula, sGraph(lSeriesNo).lRecIndex)

        If IsReferenceToSeriesError(sFormulaTmp) Then
            sGraph(lSeriesNo).sEvalFormula = String.Empty
            sGraph(lSeriesNo).bVirtualSeriesError = True
            Exit Sub
        End If


        ' A parser error here means a syntax error: the eval formula is cleared and the series is
        ' flagged.
        sEvalFormula = PrepareFormula(sFormulaTmp, "DB")
        mParse.Evaluate(sEvalFormula.Replace("prevDB", "TestFormula").Replace("GetSeriesValueDB", "TestFormula"))
        If mParse.IsError Then
            sGraph(lSeriesNo).sEvalFormula = String.Empty
            sGraph(lSeriesNo).bVirtualSeriesError = True
            Exit Sub
        End If

        ' Walks each "[n]" pair. Convert.ToInt32 throws on text that is not a number. Each
        ' referenced series is marked as used and gets this series added to its
        ' lListOfVirtualSeries, once for each time it is referenced.
        lIndexRight = 0
        Do
            lIndexLeft = sFormulaTmp.IndexOf("[", lIndexRight)
            If lIndexLeft >= 0 Then
                lIndexRight = sFormulaTmp.IndexOf("]", lIndexLeft + 1)
                If lIndexRight >= 0 Then
                    lSeriesNoFound = Convert.ToInt32(sFormulaTmp.Substring(lIndexLeft + 1, lIndexRight - lIndexLeft - 1))
                    If lSeriesNoFound >= 0 Then
                        sGraph(lSeriesNoFound).bUsedByVirtualSeries = True
                        sGraph(lSeriesNoFound).lListOfVirtualSeries.Add(lSeriesNo)
                    Else
                        ' A negative index flags an error, which also ends the loop.
                        sGraph(lSeriesNo).bVirtualSeriesError = True
                    End If
                End If
            Else
                ' lIndexRight is still 0 only when the formula contains no "[" at all. Such a
                ' formula references no series, so the first series of its record is marked
                ' instead.
                If lIndexRight = 0 Then
                    'set first series of record to true
                    sGraph(sRecordInfo(sGraph(lSeriesNo).lRecIndex).lParamsStart).bUsedByVirtualSeries = True
                End If
            End If
        Loop While lIndexLeft >= 0 AndAlso lIndexRight >= 0 AndAlso Not sGraph(lSeriesNo).bVirtualSeriesError

        ' sEvalFormulaExport is prepared from the original sVirtualSeriesFormula, not from the
        ' formula rewritten to indexes.
        If Not sGraph(lSeriesNo).bVirtualSeriesError Then
            sGraph(lSeriesNo).sEvalFormula = sEvalFormula
            sGraph(lSeriesNo).sEvalFormulaExport = PrepareFormula(sGraph(lSeriesNo).sVirtualSeriesFormula, "DB")
        End If

    End Sub


    ''' <summary>
    ''' Replaces each "[n]" (n being an lID of record lRecIndex) with that entry's sGraph
    ''' index. If graph 2 sits at index 7, "[2]*2" becomes "[7]*2". An unmatched number leaves "[]".
    ''' </summary>
    Private Function FormulaIdToSeriesNo(ByVal sFormula As String, ByVal lRecIndex As Integer) As String

        ' all references to series name must be resolved before formula evaluation, because wrong results occur if a series name is equal a function name, variable name or constants in the formulaparser
        ' e.g. if a series "Var1" is referenced in a formula wrong results may occure because "Var1" triggers a call of the GetVar return value if the Syntax "[Series1]" is used there is no conflict with function names, variables names in the formulaparser
        ' also it's a performance issue, because reading by series name is much faster than search on every access to series name

        Dim lIndexLeft As Integer
        Dim lIndexRight As Integer
        Dim lSeriesNoFound As Integer
        Dim sFormulaNew As String = ""


        ' Copies the text up to and including each "[" and then appends the matching index. The
        ' "]" is copied as the start of the next segment. For "[2]*2" with ID 2 at index 7: "[" is
        ' copied, then "7", then the tail "]*2", giving "[7]*2". A "[" with no "]" after it ends
        ' the loop, and the text after it is dropped.
        lIndexRight = 0
        Do
            lIndexLeft = sFormula.IndexOf("[", lIndexRight)
            If lIndexLeft >= 0 Then
                sFormulaNew &= sFormula.Substring(lIndexRight, lIndexLeft - lIndexRight + 1)
                lIndexRight = sFormula.IndexOf("]", lIndexLeft + 1)
                If lIndexRight >= 0 Then
                    lSeriesNoFound = Convert.ToInt32(sFormula.Substring(lIndexLeft + 1, lIndexRight - lIndexLeft - 1))
                    ' A match needs both the lID and the record index, so the same ID in another
                    ' record is never picked.
                    Dim iSeriesNo As Integer = Array.FindIndex(Of GraphStruct)(sGraph, New Predicate(Of GraphStruct)(Function(tmp As GraphStruct) tmp.lID = lSeriesNoFound AndAlso tmp.lRecIndex = lRecIndex))

                    If iSeriesNo >= 0 Then
                        sFormulaNew &= CStr(iSeriesNo)
                    End If

                End If
            Else
                sFormulaNew &= sFormula.Substring(lIndexRight)
            End If
        Loop While lIndexLeft >= 0 AndAlso lIndexRight >= 0

        Return sFormulaNew
    End Function

End Class
