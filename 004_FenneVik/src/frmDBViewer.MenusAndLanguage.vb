' Builds the right-click menus for the recordings grid and the parameter grid of a recording
' database viewer, applies localized captions and menu texts, reacts to recording files dropped
' onto the form, and writes the current display state back into the open SQLite database.
' Everything works on shared form state: the connection sDB, the per-recording array sRecordInfo,
' the per-curve array sGraph, the current recording lRecordIndex and the overlay flag
' bCombineRecordings. Each menu builder first hides every item, then re-enables items one by one
' from that state, and only then pops the menu up through ShowMenu. UpdateDBValues persists either
' one recording or every grouped recording, and finishes by calling UpdateGroupSeries and
' UpdateAnnotations.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.ComponentModel
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.Series
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting.PointShapes
Imports PLC

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the recordings-info grid menu; lIndex -1 stands for the grid as a whole and any other
    ''' value for a clicked recording row, and the position is passed through to ShowMenu.
    ''' </summary>
    Private Sub ShowMenuRecordingsInfo(ByVal lIndex As Integer, ByVal lXPos As Integer, ByVal lYPos As Integer)

        Try

            ' Every item starts hidden so the menu only ever holds what the branches below switch
            ' back on.
            For Each menu As ToolStripItem In cmGridInfo.Items

                menu.Available = False

            Next

            'show for all
            If lIndex = -1 Then

                ' The whole-grid case offers the filter-row toggle, with its check mark mirroring
                ' bFilterInfoVisible.
                mnuShowFilterInfo.Available = True

                If bFilterInfoVisible Then

                    mnuShowFilterInfo.Checked = True

                Else

                    mnuShowFilterInfo.Checked = False

                End If

                'show only if more than 1 data
                If Not (sDB Is Nothing) Then

                    ' Overlaying needs at least two recordings, so with lRecordCount = 1 the
                    ' overlay item stays hidden even when a database is open.
                    If lRecordCount > 1 Then

                        mnuOverlayRecordings.Available = True

                        If bCombineRecordings Then

                            mnuOverlayRecordings.Checked = True

                        Else

                            mnuOverlayRecordings.Checked = False

                        End If

                    End If

                End If

            Else

                ' Loading a single recording is only offered outside overlay mode and only for a
                ' row other than the one already loaded in lRecordIndex.
                If Not bCombineRecordings Then

                    If Not lIndex = lRecordIndex Then

                        mnuLoadChart.Available = True

                    End If

                End If

                ' Deleting needs a writable database; bDataBaseIsReadOnly is also set by
                ' UpdateDBValues once a write has been refused.
                If Not bDataBaseIsReadOnly Then

                    mnuDeleteCurveInfo.Available = True

                End If

            End If

            ShowMenu(cmGridInfo, flxInfo, lXPos, lYPos)

        Catch ex As Exception

            ' On any error the full exception text is shown and the menu is not opened.
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills the parameter grid menu; lIndex -2 means a group header row of the recording in
    ''' lCombineRecIndex, -1 the grid as a whole, and any other value an index into sGraph.
    ''' </summary>
    Private Sub ShowMenuParams(ByVal lIndex As Integer, ByVal lXPos As Integer, ByVal lYPos As Integer)

        Try

            ' All items are hidden first, so without an open database the menu comes up empty.
            For Each menu As ToolStripItem In cmParams.Items

                menu.Available = False

            Next

            If Not sDB Is Nothing Then

                If lIndex = -2 Then 'all group curves

                    Dim bShowAllToggle As Boolean
                    Dim bHideAllToggle As Boolean

                    ' Three states drive the show and hide items: no visible curve of this
                    ' recording gives only Show, all visible gives only Hide, and a mix gives
                    ' both; for example two visible and one hidden curve leaves both flags False.
                    If Array.Exists(Of GraphStruct)(sGraph, Function(f) f.bVisible = True AndAlso f.lRecIndex = lCombineRecIndex) = True Then

                        If Array.Exists(Of GraphStruct)(sGraph, Function(f) f.bVisible = False AndAlso f.lRecIndex = lCombineRecIndex) = True Then

                            bHideAllToggle = False

                        Else

                            bHideAllToggle = True

                        End If

                    Else

                        bShowAllToggle = True
                        bHideAllToggle = False

                    End If

                    ' The xxx placeholder in the localized texts is replaced with the group's
                    ' recording index, so for lCombineRecIndex 3 both items name recording 3.
                    mnuHideAllGroupCurves.Tag = sLanguage(2263).Replace("xxx", lCombineRecIndex.ToString)
                    mnuShowAllGroupCurves.Tag = sLanguage(2264).Replace("xxx", lCombineRecIndex.ToString)

                    ' When nothing of the group is visible only Show is offered; the offset reset
                    ' is only considered when at least one curve is visible.
                    If bShowAllToggle = True Then

                        mnuShowAllGroupCurves.Available = True

                    Else

                        If bHideAllToggle = True Then

                            mnuHideAllGroupCurves.Available = True

                        Else

                            mnuHideAllGroupCurves.Available = True
                            mnuShowAllGroupCurves.Available = True

                        End If

                        ' The per-recording offset reset appears only when that recording's time
                        ' base has actually been shifted.
                        If Not sRecordInfo(lCombineRecIndex).fTimeBaseShiftOffset = 0 Then

                            mnuResetRecordingOffset.Tag = sLanguage(2269).Replace("xxx", lCombineRecIndex.ToString)
                            mnuResetRecordingOffset.Available = True

                        End If

                    End If

                    mnuAddVirtualDataSeries.Available = True
                    mnuSaveCurveFile.Available = True

                ElseIf lIndex = -1 Then

                    Dim bShowAllToggle As Boolean
                    Dim bHideAllToggle As Boolean

                    ' Same three-state test as for a group, but over every curve in sGraph
                    ' regardless of recording.
                    If Array.Exists(Of GraphStruct)(sGraph, Function(f) f.bVisible = True) = True Then

                        If Array.Exists(Of GraphStruct)(sGraph, Function(f) f.bVisible = False) = True Then

                            bHideAllToggle = False

                        Else

                            bHideAllToggle = True

                        End If

                    Else

                        bShowAllToggle = True
                        bHideAllToggle = False

                    End If

                    If bShowAllToggle = True Then

                        mnuShowAllCurves.Available = True

                    Else

                        If bHideAllToggle = True Then

                            mnuHideAllCurves.Available = True

                        Else

                            mnuHideAllCurves.Available = True
                            mnuShowAllCurves.Available = True

                        End If

                    End If


                    mnuShowFilterRow.Available = True

                    If bFilterVisible Then

                        mnuShowFilterRow.Checked = True

                    Else

                        mnuShowFilterRow.Checked = False

                    End If

                    mnuCombinedRangeChange.Available = True

                    If bCombinedRangeChange Then

                        mnuCombinedRangeChange.Checked = True

                    Else

                        mnuCombinedRangeChange.Checked = False

                    End If

                    mnuMinMaxOrMinRange.Available = True

                    ' The label is chosen to match the Max column caption that SetLanguageText
                    ' picks from the same flag.
                    If bMinOffsetOrMinMax Then

                        mnuMinMaxOrMinRange.Tag = sLanguage(2077)

                    Else

                        mnuMinMaxOrMinRange.Tag = sLanguage(2070)

                    End If

                    ' In XY mode the whole-grid menu offers switching the x axis back to the time
                    ' base, worded for real date or plain time.
                    If bXYChartMode Then

                        If bRealDateOrTimeBase Then

                            mnuXAxis.Tag = sLanguage(2079)

                        Else

                            mnuXAxis.Tag = sLanguage(2075)

                        End If
                        mnuXAxis.Available = True

                    End If

                    ' Keeping curve settings is a single-recording option and is not offered while
                    ' recordings are overlaid.
                    If Not bCombineRecordings Then

                        mnuRetainCurveSettings.Available = True

                        If bRetainCurveSettings Then

                            mnuRetainCurveSettings.Checked = True

                        Else

                            mnuRetainCurveSettings.Checked = False

                        End If

                    End If

                    ' Scale-all actions need at least one visible curve, which is exactly when
                    ' bShowAllToggle stayed False.
                    If Not bShowAllToggle Then

                        mnuCurveScaleAllToDefault.Available = True
                        mnuCurveScaleAllToFit.Available = True

                    End If

                    mnuColorsDefault.Available = True
                    mnuColoredParameterNames.Available = True

                    If bParamColorIsCurveColor Then

                        mnuColoredParameterNames.Tag = sLanguage(2143)

                    Else

                        mnuColoredParameterNames.Tag = sLanguage(2144)

                    End If

                    mnuDataMinMax.Available = True
                    If bShowDataMinMax Then

                        mnuDataMinMax.Checked = True

                    Else

                        mnuDataMinMax.Checked = False

                    End If

                    If Not bCombineRecordings Then

                        mnuAddVirtualDataSeries.Available = True

                    End If

                    ' Scans recordings 1 to lRecordCount and stops at the first one used for
                    ' grouping whose time base shift is not zero, so a single shifted recording is
                    ' enough to offer resetting all offsets.
                    If bCombineRecordings AndAlso Not bShowAllToggle Then

                        For i = 1 To lRecordCount

                            If sRecordInfo(i).bUseForGrouping Then

                                If sRecordInfo(i).fTimeBaseShiftOffset <> 0 Then

                                    mnuResetAllRecordingOffsets.Available = True
                                    Exit For

                                End If

                            End If

                        Next

                    End If

                    If Not bCombineRecordings Then

                        mnuSaveCurveFile.Available = True

                    End If

                Else

                    ' Choosing a curve as x axis is limited to single-recording mode and to curves
                    ' that are neither binary nor virtual.
                    If bCombineRecordings = False Then

                        If sGraph(lIndex).bIsBinary = False AndAlso sGraph(lIndex).bIsVirtualSeries = False Then

                            mnuXAxis.Available = True

                            If Not lXAxisIndex = lIndex Then

                                ' The text is built from the grid row currently selected, whose
                                ' UserData holds the sGraph index, and puts its number and name
                                ' into the xxx placeholder; if this curve already is the x axis
                                ' the item is worded as going back to the time base.
                                mnuXAxis.Tag = Replace(sLanguage(2073), "xxx", sGraph(flxParams.Rows(flxParams.RowSel).UserData).lNumber.ToString & " " & sGraph(flxParams.Rows(flxParams.RowSel).UserData).sName.ToString)

                            Else

                                If bRealDateOrTimeBase Then

                                    mnuXAxis.Tag = sLanguage(2079)

                                Else

                                    mnuXAxis.Tag = sLanguage(2075)

                                End If

                            End If

                        End If

                    End If


                    ' Curve-specific actions are skipped only for a virtual series whose error
                    ' flag is set; normal curves always pass this test.
                    If sGraph(lIndex).bIsVirtualSeries = False OrElse sGraph(lIndex).bVirtualSeriesError = False Then

                        If sGraph(lIndex).bVisible Then

                            mnuHighLight.Available = True

                            If sGraph(lIndex).bSeriesHighLight Then

                                mnuHighLight.Checked = True

                            Else

                                mnuHighLight.Checked = False

                            End If

                        End If

                        ' Scaling is offered for a visible curve or for the curve serving as x
                        ' axis, except a binary curve while the chart is in binary mode.
                        If (sGraph(lIndex).bVisible = True) OrElse (lXAxisIndex = lIndex) Then

                            If (sGraph(lIndex).bIsBinary = False) Or (bBinaryChartMode = False) Then

                                mnuCurveScaleToDefault.Available = True
                                mnuCurveScaleToFit.Available = True

                            End If

                        End If

                        If sGraph(lIndex).bVisible Then

                            mnuInverted.Available = True

                            If sGraph(lIndex).bSeriesInverted Then

                                mnuInverted.Checked = True

                            Else

                                mnuInverted.Checked = False

                            End If

                        End If

                        ' The find min and max submenus are rebuilt on every opening with one
                        ' child each, and only when min and max values have been determined for
                        ' this visible curve outside XY mode.
                        If (bXYChartMode = False) AndAlso (sGraph(lIndex).bVisible = True) AndAlso (bShowDataMinMax = True) AndAlso (sGraph(lIndex).bDataMinMaxDetermined = True) Then

                            mnuFindDataMin.DropDownItems.Clear()
                            mnuFindDataMin.DropDownItems.Add("Min")

                            mnuFindDataMax.DropDownItems.Clear()
                            mnuFindDataMax.DropDownItems.Add("Max")

                            mnuFindDataMin.Available = True
                            mnuFindDataMax.Available = True

                        End If

                    End If

                    ' Editing, copying and deleting a virtual series are offered whether or not
                    ' that series is flagged with an error.
                    If sGraph(lIndex).bIsVirtualSeries = True Then

                        mnuEditVirtualDataSeries.Available = True
                        mnuCopyVirtualDataSeries.Available = True
                        mnuDeleteVirtualDataSeries.Available = True


                    End If

                End If

            End If

            ShowMenu(cmParams, flxParams, lXPos, lYPos)

        Catch ex As Exception

            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)
    End Sub

    ''' <summary>
    ''' Applies the current language to grid column captions, labels, tab texts and menu Tags, then
    ''' refreshes the caption, the display range and the fonts.
    ''' </summary>
    Public Overridable Sub SetLanguageText()

        ' Columns are addressed by key name, and BeginUpdate and EndUpdate bracket the changes so
        ' each grid repaints once.
        Dim ff As C1FlexGrid = Me.flxParams

        ff.BeginUpdate()
        ff.Cols("Number").Caption = sLanguage(548)
        ff.Cols("Name").Caption = sLanguage(549)
        ff.Cols("Min").Caption = sLanguage(366)
        ' The Max column caption depends on whether the second range value is shown as a maximum
        ' or as an offset from the minimum.
        If bMinOffsetOrMinMax Then ff.Cols("Max").Caption = sLanguage(310) Else ff.Cols("Max").Caption = sLanguage(367)
        ff.Cols("Unit").Caption = sLanguage(551)
        ff.Cols("CursorValue").Caption = sLanguage(651)
        ff.Cols("DataMin").Caption = sLanguage(2175)
        ff.Cols("DataMax").Caption = sLanguage(2176)
        ff.Cols("DataAvg").Caption = sLanguage(2187)
        ff.EndUpdate()
        ff = Nothing

        ff = Me.flxInfo
        ff.BeginUpdate()
        ff.Cols("Id").Caption = sLanguage(548)
        ff.Cols("RecordingTime").Caption = sLanguage(2098)
        ff.Cols("TotalTime").Caption = sLanguage(1898)
        ff.Cols("Comment").Caption = sLanguage(58)
        ff.EndUpdate()
        ff = Nothing

        ff = Me.flxViews
        ff.BeginUpdate()
        ff.Cols("Id").Caption = sLanguage(548)
        ff.Cols("DisplayStart").Caption = sLanguage(2072)
        ff.Cols("TotalTime").Caption = sLanguage(170)
        ff.Cols("Comment").Caption = sLanguage(58)
        ff.EndUpdate()
        ff = Nothing

        lblTimeBase.Text = sLanguage(170)
        lblUnit.Text = sLanguage(551)
        lblDuration.Text = sLanguage(2071)
        lblDisplayStart.Text = sLanguage(2072)
        cmdBrowse.Text = sLanguage(162)

        ' Menu texts are stored in Tag; the items marked with xxx here get their placeholder
        ' replaced when the parameter menu is built.
        mnuHighLight.Tag = sLanguage(2145)
        mnuHideAllCurves.Tag = sLanguage(1488)
        mnuShowAllCurves.Tag = sLanguage(1287)
        mnuCopyToClipboard.Tag = sLanguage(2094)
        mnuExportData.Tag = sLanguage(2078)
        mnuSaveSection.Tag = sLanguage(2080)
        mnuSaveSectionRange.Tag = sLanguage(2080)
        mnuDeleteCurveInfo.Tag = sLanguage(2081)
        mnuDeleteSection.Tag = sLanguage(2152)
        mnuShowFilterRow.Tag = sLanguage(2082)
        mnuShowFilterInfo.Tag = sLanguage(2082)
        mnuCombinedRangeChange.Tag = sLanguage(2163)
        mnuLoadChart.Tag = sLanguage(2097)
        mnuPrintCurve.Tag = sLanguage(2076)
        mnuRetainCurveSettings.Tag = sLanguage(2074)
        mnuCurveScaleAllToDefault.Tag = sLanguage(2116)
        mnuCurveScaleAllToFit.Tag = sLanguage(2087)
        mnuCurveScaleToDefault.Tag = sLanguage(2115)
        mnuCurveScaleToDefault2.Tag = sLanguage(2115)
        mnuCurveScaleToFit.Tag = sLanguage(2117)
        mnuCurveScaleToFit2.Tag = sLanguage(2117)
        mnuScaleAllToDefault.Tag = sLanguage(2116)
        mnuScaleAllToFit.Tag = sLanguage(2087)
        mnuChangeName.Tag = sLanguage(2088)
        mnuColorsDefault.Tag = sLanguage(2151)
        mnuExportInterval100Ms.Tag = sLanguage(2150) & " 100ms"
        mnuExportInterval1S.Tag = sLanguage(2150) & " 1s"
        mnuExportInterval5s.Tag = sLanguage(2150) & " 5s"
        mnuExportInterval10s.Tag = sLanguage(2150) & " 10s"
        mnuExportFullResolution.Tag = sLanguage(2149)
        mnuAddAnnotation.Tag = sLanguage(2148)
        mnuEditAnnotation.Tag = sLanguage(2147)
        mnuDeleteAnnotation.Tag = sLanguage(2146)
        mnuInverted.Tag = sLanguage(2174)
        mnuDataMinMax.Tag = sLanguage(2173)
        mnuFindDataMin.Tag = sLanguage(2183)
        mnuFindDataMax.Tag = sLanguage(2184)
        mnuHideDataBand.Tag = sLanguage(2185)
        mnuAddVirtualDataSeries.Tag = sLanguage(2256)
        mnuEditVirtualDataSeries.Tag = sLanguage(2257)
        mnuCopyVirtualDataSeries.Tag = sLanguage(2346)
        mnuDeleteVirtualDataSeries.Tag = sLanguage(2258)
        mnuOverlayRecordings.Tag = sLanguage(2267)
        mnuResetAllRecordingOffsets.Tag = sLanguage(2268)
        ' This generic text is overwritten with a recording-specific one whenever the group header
        ' menu is opened.
        mnuResetRecordingOffset.Tag = sLanguage(2269)
        mnuInsertDataIndicator.Tag = sLanguage(2348)
        mnuSaveCurveFile.Tag = sLanguage(12)
        mnuAddView.Tag = sLanguage(2370)
        mnuAddViewGrid.Tag = sLanguage(2370)
        mnuShowView.Tag = sLanguage(2369)
        mnuDeleteView.Tag = sLanguage(2371)
        mnuUpdateView.Tag = sLanguage(2372)
        mnuUpdateViewGrid.Tag = sLanguage(2372)
        mnuRestoreDefaultLayout.Tag = sLanguage(2373)
        mnuLockLayout.Tag = sLanguage(2386)

        dtabRecording.Text = sLanguage(755)
        dtabInfo.Text = sLanguage(138)
        dtTabParameter.Text = sLanguage(2266)
        dtTabRangeChart.Text = sLanguage(2366)
        dtTabMainChart.Text = sLanguage(2367)
        dtTabViews.Text = sLanguage(2368)

        ' Tab captions are copied from the texts just set so both stay in the same language.
        dtabRecording.CaptionText = dtabRecording.Text
        dtabInfo.CaptionText = dtabInfo.Text
        dtTabParameter.CaptionText = dtTabParameter.Text
        dtTabRangeChart.CaptionText = dtTabRangeChart.Text
        dtTabMainChart.CaptionText = dtTabMainChart.Text
        dtTabViews.CaptionText = dtTabViews.Text


        ' The C1FlexGrid group header format fills {value} with the group key and {count} with the
        ' number of rows in that group.
        Me.flxParams.GroupHeaderFormat = sLanguage(2265) & " {value} ({count} " & sLanguage(2266) & ")"

        SetCaption()

        lblComment.Text = sLanguage(58)

        ' The recording time and display range read sRecordInfo at lRecordIndex, so they are only
        ' refreshed when a database is open.
        If Not sDB Is Nothing Then

            lblRecordingTime.Text = sLanguage(2098) & ": " & sRecordInfo(lRecordIndex).sRecordingTime

            ShowDisplayRange()
        End If


        ' The chart x-axis label fonts are assigned after SetFormFont so they take over the font
        ' it sets on the form.
        SetFormFont(Me, "")

        lnChartMain.ViewXY.XAxes(0).LabelsFont = Me.Font
        lnChartRange.ViewXY.XAxes(0).LabelsFont = Me.Font

    End Sub

    ''' <summary>
    ''' Opens a dropped file, or, when it is the database already open, only switches to the given
    ''' recording or reloads if the database content has changed.
    ''' </summary>
    Public Sub RecFileDragDrop(ByVal sFileName As String, ByVal lIndex As Integer)

        Try

            ' The init timer is switched off before any loading starts here.
            tmrInit.Enabled = False

            If sDB Is Nothing OrElse sFileName <> sDB.FileName Then

                Dim sFileExtension As String

                sFileExtension = LCase(GetFileExtension(sFileName))

                ' The extension is lowercased first, so .RECDB and .recdb load the same way; other
                ' extensions are ignored.
                If sFileExtension = ".recdb" Then

                    LoadRecord(sFileName, lIndex)

                ElseIf sFileExtension = ".rec" OrElse (bCSVImportAllowed AndAlso sFileExtension = ".csv") Then

                    Dim sFiles(0) As String
                    sFiles(0) = sFileName

                    ' .rec files, and .csv files only when bCSVImportAllowed is set, are converted
                    ' to a recdb first, and the converted file is then loaded from the path and
                    ' name held in sFileDlg(31).
                    If ConvertFilesToRecDB(sFiles, True) = True Then

                        LoadRecord(sFileDlg(31).sPath & sFileDlg(31).sFileName, lIndex)

                    End If

                End If

            Else

                ' Same file as the open one: the record count in the database is compared with
                ' lRecordCount to decide between switching and reloading.
                Dim cmd As SQLiteCommand
                Dim lCount As Long

                cmd = sDB.CreateCommand()

                Try

                    'Check db for number of records

                    cmd.CommandText = String.Format("select count(*) from {0}", DatabaseTable.RecordInfo)
                    ' ExecuteScalar returns an Object that is converted to Long for the
                    ' comparison.
                    lCount = cmd.ExecuteScalar

                    'check for same number of records
                    If lCount = lRecordCount Then

                        'can be getting here when just opening the form as drag and drop can be active
                        If (Not lRecordIndex = lIndex And Not lIndex = -1) Then

                            ' Switching goes through the selector control, and only for a real
                            ' index other than the one already shown; -1 leaves the selection
                            ' alone.
                            udSelectCurve.Value = lIndex

                        End If

                    Else

                        'recdb has been changed by hmi restore, reload it
                        LoadRecord(sFileName, lIndex)

                    End If

                Finally

                    ' The command is disposed even when the query throws; the exception then
                    ' reaches the outer handler and is shown.
                    If cmd IsNot Nothing Then cmd.Dispose()

                End Try

            End If

        Catch ex As Exception

            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes display start, time base, x axis and per-curve settings back to the database, for the
    ''' current recording alone or for every grouped recording in overlay mode.
    ''' </summary>
    Private Sub UpdateDBValues(Optional ByVal bUpdateCurveIndex As Boolean = True, _
                               Optional ByVal bFormClosing As Boolean = False)

        Try

            ' Nothing is written without a connection or once the database has been marked
            ' read-only.
            If Not sDB Is Nothing AndAlso bDataBaseIsReadOnly = False Then

                Dim c As Integer
                Dim i As Integer
                Dim lRecordTo As Integer
                Dim lParamFrom As Integer
                Dim lParamTo As Integer
                Dim bGroupDBValues As Boolean         'to define id update for none group , one group or all groups
                Dim dicData As Dictionary(Of String, Object)

                ' Group mode applies only while overlay is active and not in the middle of
                ' switching overlay on or off; during such a switch the current recording is saved
                ' on its own.
                If bCombineRecordings AndAlso Not bCombineRecordingsChangeInProgress Then

                    bGroupDBValues = True

                Else

                    bGroupDBValues = False 'single db change

                End If

                '  Display related to recordinfo

                If Not bGroupDBValues Then  '  Display related to recordinfo

                    If bRealDateOrTimeBase Then

                        ' With real dates the stored start is made relative to the recording start
                        ' and scaled by fTimeBaseMin; for example a display start of 160, a
                        ' recording start of 100 and fTimeBaseMin 2 store 30.
                        sRecordInfo(lRecordIndex).fRealDateDisplayStart = fDisplayStart
                        sRecordInfo(lRecordIndex).fDisplayStart = (fDisplayStart - sRecordInfo(lRecordIndex).fRealDateStart) / fTimeBaseMin
                        sRecordInfo(lRecordIndex).fTimeBase = fTimeBase / fTimeBaseMin

                    Else

                        sRecordInfo(lRecordIndex).fDisplayStart = fDisplayStart
                        sRecordInfo(lRecordIndex).fTimeBase = fTimeBase

                    End If

                    sRecordInfo(lRecordIndex).lXAxis = lXAxisIndex

                    ' Values are formatted with three decimals and the invariant culture so the
                    ' stored text always uses a point as decimal separator.
                    dicData = New Dictionary(Of String, Object) From {{"@DisplayStart", Val(sRecordInfo(lRecordIndex).fDisplayStart).ToString("0.000", CultureInfo.InvariantCulture.NumberFormat)},
                                                                      {"@TimeBase", Val(sRecordInfo(lRecordIndex).fTimeBase).ToString("0.000", CultureInfo.InvariantCulture.NumberFormat)},
                                                                      {"@XAxis", lXAxisIndex + 2}} '+2 equals: +1 cause array of sGraph starts with 0 instead of 1 in params and +1 cause x axis is -1 but 0 in params db

                    UpdateRow(DatabaseTable.RecordInfo, dicData, sRecordInfo(lRecordIndex).lID, sDB)

                    'Set Curveindex to selected index , Index 1 is always the selected index for newly opened db
                    If bUpdateCurveIndex Then

                        ' The selected recording's ID is stored in the CurveIndex field of
                        ' recording 1, so the next opening of this database selects it.
                        dicData = New Dictionary(Of String, Object) From {{"@CurveIndex", sRecordInfo(lRecordIndex).lID}}

                        UpdateRow(DatabaseTable.RecordInfo, dicData, sRecordInfo(1).lID, sDB)

                    End If

                    ' Saving a single recording outside an overlay change also clears the overlay
                    ' flag in the database info row.
                    If Not bCombineRecordingsChangeInProgress Then

                        dicData = New Dictionary(Of String, Object) From {{"@OverlayEnabled", False}}

                        UpdateRow(DatabaseTable.DataBaseInfo, dicData, 1, sDB)

                    End If

                Else 'just set Overlay in Databaseinfo

                    ' In group mode only the shared overlay flag, display start and time base are
                    ' written to the database info row.
                    dicData = New Dictionary(Of String, Object) From {{"@OverlayEnabled", True},
                                                                      {"@DisplayStart", fDisplayStart.ToString("0.000", CultureInfo.InvariantCulture.NumberFormat)},
                                                                      {"@TimeBase", fTimeBase.ToString("0.000", CultureInfo.InvariantCulture.NumberFormat)}}


                    UpdateRow(DatabaseTable.DataBaseInfo, dicData, 1, sDB)


                End If

                ' only ALL  graph data related to recordinfo

                If bGroupDBValues Then '[ALL]

                    ' Group mode walks all recordings and filters them below; single mode walks
                    ' only lRecordIndex.
                    i = 1
                    lRecordTo = lRecordCount

                Else

                    i = lRecordIndex
                    lRecordTo = lRecordIndex

                End If

                For c = i To lRecordTo

                    ' In group mode recordings not used for grouping are skipped.
                    If Not bGroupDBValues OrElse (sRecordInfo(c).bUseForGrouping) Then

                        If bGroupDBValues Then

                            ' In group mode a recording's curves sit at lParamsStart onward in
                            ' sGraph; for lParamsStart 10 and lParamsCount 5 that is indices 10 to
                            ' 14, while a single recording's curves start at index 0.
                            lParamFrom = sRecordInfo(c).lParamsStart
                            lParamTo = sRecordInfo(c).lParamsStart + sRecordInfo(c).lParamsCount - 1

                        Else

                            lParamFrom = 0 'start
                            lParamTo = sRecordInfo(c).lParamsCount - 1 'stop

                        End If

                        For i = lParamFrom To lParamTo

                            dicData = New Dictionary(Of String, Object) From {{"@Visible", sGraph(i).bVisible},
                                                                              {"@Inverted", sGraph(i).bSeriesInverted},
                                                                              {"@Highlight", sGraph(i).bSeriesHighLight},
                                                                              {"@GraphMin", sGraph(i).fGraphMin},
                                                                              {"@GraphMax", sGraph(i).fGraphMax},
                                                                              {"@ColorBlack", sGraph(i).lColorDark},
                                                                              {"@ColorBright", sGraph(i).lColorBright}}

                            ' Each recording has its own parameter table, named from
                            ' DatabaseTable.RecordParams followed by the recording ID, and each
                            ' row is found by the curve's ID.
                            UpdateRow(DatabaseTable.RecordParams & sRecordInfo(c).lID.ToString, dicData, sGraph(i).lID, sDB)

                        Next

                    End If

                Next

                ' After the values are written the group series and annotations are updated as
                ' well.
                UpdateGroupSeries()
                UpdateAnnotations()

            End If

        Catch ex As Exception

            ' A SQLite read-only refusal marks the database read-only so later calls skip writing,
            ' and the warning is suppressed while the form is closing; any other error is shown as
            ' full text.
            If TypeOf ex Is SQLiteException AndAlso CType(ex, SQLiteException).ResultCode = SQLiteErrorCode.ReadOnly Then

                If bFormClosing = False Then

                    NORROLIXMsgBox(sLanguage(2387), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(2054), -1)

                End If

                bDataBaseIsReadOnly = True

            Else

                MessageBox.Show(ex.ToString)

            End If

        End Try

    End Sub

End Class
