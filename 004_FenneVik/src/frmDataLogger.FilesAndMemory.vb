' Backs the data-logger form's file and grid work: choosing export and import files, choosing and
' remembering the recording folder, testing that a file can be written, building the RAM, flash
' and USB memory grids, and handling edits in the events and snapshot grids. The file dialogs
' decide a format from the chosen extension and store the chosen folder and name in sFileDlg slots
' 20, 24 or 29, so the next dialog opens there. Recording folders live in the registry under a key
' built from the selected tab's Tag and the record type, plus "\File", value "Path". Grid edits
' write into oDataRecordsNew under the key "id" & FlxRecordInfo.Row and then refresh the dependent
' grids. bModalWindowActive is raised or re-read from isModalFormsOpened around the dialogs.
Imports System.IO

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm

#Region "Private Variables"

    ''' <summary>
    ''' Folder for recordings, filled by SetPathAndNameForRecFile and always ending in a directory
    ''' separator; GetPathForSaveRecFile has a local of the same name, so it never changes this
    ''' field.
    ''' </summary>
    Private sExportPath As String
    ''' <summary>
    ''' Writer used only by IsFileWritable, which opens and closes it within one call.
    ''' </summary>
    Private DataLoggerWriter As StreamWriter

#End Region

#Region "Export/Import"

    ''' <summary>
    ''' Shows a save dialog and returns the chosen format, decided only by the extension of the
    ''' typed or picked name and not by the filter index. A cancelled dialog, an unrecognised
    ''' extension or any exception all return unknown. For example, "out.DCFG" matches ".dcfg"
    ''' because the test ignores case, so it returns dcfg and stores the path in slot 24.
    ''' </summary>
    Private Function GetExportFileName() As eExportFileFormat

        Dim eExportFile As eExportFileFormat
        Dim dummy As New DummyForm
        Dim dlg As New SaveFileDialog

        Try
            With dlg
                .FileName = sFileDlg(20).sFileName
                .InitialDirectory = sFileDlg(20).sPath

                Dim bDisableEcFormat As Boolean = False

                ' Users above privilege level 6 see all three formats. Lower levels see the ECU
                ' Test format only with the development flag set, and never see the xml filter,
                ' though a typed .xml name is still handled below.
                If wAktLevel > eBDPriv.PRIVILEGE_LEVEL_6 Then

                    .Filter = sLanguage(1049) & " (*.cfgc)|*.cfgc|Configuration file (ECU Test format): (*.dcfg)|*.dcfg|Configuration file (Development format - Level 7): (*.xml)|*.xml"

                Else

                    If Not bNORROLIXDevelopment Then

                        .Filter = sLanguage(1049) & " (*.cfgc)|*.cfgc"

                    Else

                        .Filter = sLanguage(1049) & " (*.cfgc)|*.cfgc|Configuration file (ECU Test format): (*.dcfg)|*.dcfg"

                    End If

                End If

                .FilterIndex = 1
                .CheckFileExists = False
                ' The enum name gives "cfgc" as the default extension, so a name typed without one
                ' is saved as .cfgc.
                .DefaultExt = System.Enum.GetName(GetType(eExportFileFormat), eExportFileFormat.cfgc)

                .Title = sLanguage(1683)

                ' CMDialog.SaveiniDialog(dummy) runs on every path after the dialog closes, so its
                ' pairing with LoadiniDialog holds whichever button is pressed.
                If .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title)) = DialogResult.OK Then

                    CMDialog.SaveiniDialog(dummy)

                    If String.Equals(Path.GetExtension(.FileName), "." & System.Enum.GetName(GetType(eExportFileFormat), eExportFileFormat.dcfg), StringComparison.OrdinalIgnoreCase) Then
                        sFileDlg(24).sPath = Files.GetPath(.FileName)
                        sFileDlg(24).sFileName = Files.GetFilename(.FileName)
                        eExportFile = eExportFileFormat.dcfg

                    ElseIf String.Equals(Path.GetExtension(.FileName), "." & System.Enum.GetName(GetType(eExportFileFormat), eExportFileFormat.xml), StringComparison.OrdinalIgnoreCase) Then

                        sFileDlg(29).sPath = Files.GetPath(.FileName)
                        sFileDlg(29).sFileName = Files.GetFilename(.FileName)

                        ' An .xml name yields the xml format only with the development flag.
                        ' Without it the result is cfgc, even though the .xml path was already
                        ' stored in slot 29.
                        If bNORROLIXDevelopment Then
                            eExportFile = eExportFileFormat.xml
                        Else
                            eExportFile = eExportFileFormat.cfgc
                        End If
                    ElseIf String.Equals(Path.GetExtension(.FileName), "." & System.Enum.GetName(GetType(eExportFileFormat), eExportFileFormat.cfgc), StringComparison.OrdinalIgnoreCase) Then
                        sFileDlg(20).sPath = Files.GetPath(.FileName)
                        sFileDlg(20).sFileName = Files.GetFilename(.FileName)
                        eExportFile = eExportFileFormat.cfgc
                    Else
                        CMDialog.SaveiniDialog(dummy)
                        eExportFile = eExportFileFormat.unknown
                    End If
                Else
                    CMDialog.SaveiniDialog(dummy)
                    eExportFile = eExportFileFormat.unknown
                End If

            End With
        Catch ex As Exception
            bModalWindowActive = isModalFormsOpened()
            eExportFile = eExportFileFormat.unknown
        End Try

        Return eExportFile

    End Function

    ''' <summary>
    ''' Shows an open dialog and returns the format from the chosen extension, keeping the path in
    ''' slot 29 for xml or slot 20 for cfgc. An unknown extension returns unknown and stores
    ''' nothing, and exceptions also return unknown.
    ''' </summary>
    Private Function GetImportFileName() As eImportFileFormat


        Dim eImportFile As eImportFileFormat
        Dim dummy As New DummyForm
        Dim dlg As New OpenFileDialog

        Try

            With dlg
                .FileName = sFileDlg(20).sFileName
                .InitialDirectory = sFileDlg(20).sPath
                If bNORROLIXDevelopment Then
                    .Filter = sLanguage(1049) & " (*.cfgc)|*.cfgc|Configuration file (Development format): (*.xml)|*.xml"
                Else
                    .Filter = sLanguage(1049) & " (*.cfgc)|*.cfgc"
                End If
                .FilterIndex = 1
                .ShowReadOnly = False
                ' With CheckFileExists off, a name that does not exist can come back as OK, so
                ' callers must cope with a missing file.
                .CheckFileExists = False
                .DefaultExt = Path.GetExtension(.FileName)

                .Title = sLanguage(1683)

                If .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title)) = DialogResult.OK Then

                    CMDialog.SaveiniDialog(dummy)

                    ' This test uses the plain = operator, not the ordinal ignore-case test of the
                    ' export dialog, so whether ".CFGC" matches depends on the project's Option
                    ' Compare setting.
                    If Path.GetExtension(.FileName) = "." & System.Enum.GetName(GetType(eImportFileFormat), eImportFileFormat.xml) Then
                        sFileDlg(29).sPath = Files.GetPath(.FileName)
                        sFileDlg(29).sFileName = Files.GetFilename(.FileName)
                        eImportFile = eImportFileFormat.xml

                    ElseIf Path.GetExtension(.FileName) = "." & System.Enum.GetName(GetType(eImportFileFormat), eImportFileFormat.cfgc) Then
                        sFileDlg(20).sPath = Files.GetPath(.FileName)
                        sFileDlg(20).sFileName = Files.GetFilename(.FileName)
                        eImportFile = eImportFileFormat.cfgc

                    Else
                        eImportFile = eImportFileFormat.unknown
                    End If
                Else

                    CMDialog.SaveiniDialog(dummy)

                    eImportFile = eImportFileFormat.unknown
                End If
            End With

        Catch ex As Exception
            bModalWindowActive = isModalFormsOpened()
            eImportFile = eImportFileFormat.unknown
        End Try

        Return eImportFile

    End Function

#End Region

#Region "Recordings"

    ''' <summary>
    ''' Loads the stored folder for the current tab and record type into sExportPath. If none is
    ''' stored, it falls back to the application data folder and writes that back, so later reads
    ''' find a value. For example, "C:\Data\" is trimmed to "C:\Data" and then gets exactly one
    ''' separator again.
    ''' </summary>
    Private Sub SetPathAndNameForRecFile(TypeRecord As eTypeRecords)

        Dim sCurrentPath As String

        sCurrentPath = GetCurrentRegistryPath(CStr(tabMain.TabPages(tabMain.SelectedIndex).Tag), TypeRecord)

        Dim sPath As String = CStr(GetRegistry(sCurrentPath & "\File", "Path", String.Empty))

        ' Files.CheckTask takes the emptiness test as a lambda, so only a non-empty stored path is
        ' kept.
        If Files.CheckTask(Function() Not String.IsNullOrEmpty(sPath)) Then
            sExportPath = sPath
        Else
            sExportPath = sApplicationDataPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            SetRegistry(sCurrentPath & "\File", "Path", sExportPath)
        End If

    End Sub

    ''' <summary>
    ''' The label changes only when the folder helper returns a non-empty path, which is not the
    ''' case after an exception, or after a cancel when no folder was stored before.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Dim TypeRecord As eTypeRecords
        Dim sCurrentPath As String

        ' The base record tab stores periodic recordings. Every other tab stores FenneVik
        ' recordings.
        TypeRecord = If(tabBaseRecord.IsSelected, eTypeRecords.PeriodicRecording, eTypeRecords.FenneVikRecording)

        sCurrentPath = GetPathForSaveRecFile(TypeRecord)

        If Not String.IsNullOrEmpty(sCurrentPath) Then
            lblExportPath.Text = sCurrentPath
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a folder and returns it with one trailing separator. On cancel, the
    ''' previously stored value (possibly empty) is written back and returned unchanged. Any
    ''' exception returns an empty string, and the Finally block re-reads bModalWindowActive in
    ''' every case.
    ''' </summary>
    Private Function GetPathForSaveRecFile(TypeRecord As eTypeRecords) As String

        Dim dbFolder As New FolderBrowserDialog
        Dim sExportPath As String
        Dim sCurrentPath As String

        sCurrentPath = GetCurrentRegistryPath(CStr(tabMain.TabPages(tabMain.SelectedIndex).Tag), TypeRecord)
        sExportPath = CStr(GetRegistry(sCurrentPath & "\File", "Path", String.Empty))

        Try
            ' Or evaluates both sides, but Directory.Exists returns False for an empty string, so
            ' an empty or missing folder both start the dialog in the application data folder.
            If String.IsNullOrEmpty(sExportPath) Or Not Files.CheckTask(Function() Directory.Exists(sExportPath)) Then
                dbFolder.SelectedPath = sApplicationDataPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                dbFolder.Description = sLanguage(853)
            Else
                dbFolder.Description = sLanguage(853)
                dbFolder.SelectedPath = sExportPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            End If

            ' Marks a modal window as open while the folder dialog is shown; the Finally block
            ' restores the real state.
            bModalWindowActive = True

            If dbFolder.ShowDialog() = DialogResult.OK Then
                sExportPath = dbFolder.SelectedPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            End If

            SetRegistry(sCurrentPath & "\File", "Path", sExportPath)
            Return sExportPath

        Catch ex As Exception
            Return String.Empty

        Finally
            bModalWindowActive = isModalFormsOpened()
        End Try

    End Function

    ''' <summary>
    ''' Returns an empty string when the path can be written, or the exception message otherwise. It
    ''' creates the file, writes a short text, closes it and deletes it with Kill, so a file already
    ''' at that path is overwritten and then removed.
    ''' </summary>
    Private Function IsFileWritable(ByVal sPathToFile As String) As String

        ' We are allowed to write in the file
        Try
            DataLoggerWriter = New StreamWriter(sPathToFile)
            DataLoggerWriter.Write("test")
            DataLoggerWriter.Close()
            Call Kill(sPathToFile)
            Return String.Empty
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function

#End Region

#Region "FlxEventsInRecList"

    ''' <summary>
    ''' Copies the parameter, condition and event counts of one record into columns 6, 7 and 8 of
    ''' the row whose index equals idRecord. For example, idRecord 3 reads key "id3" and writes row
    ''' 3; column 8 adds standard and custom active events. Missing records leave the row unchanged.
    ''' </summary>
    Private Sub UpdateInfoInRecordsList(ByVal idRecord As Integer)

        Dim msgKey As String

        msgKey = "id" & idRecord

        With FlxRecordInfo
            If oDataRecordsNew(msgKey) IsNot Nothing AndAlso oDataRecordsNew.Length > 0 Then
                .SetData(idRecord, 6, oDataRecordsNew(msgKey).ParamsCount)
                .SetData(idRecord, 7, oDataRecordsNew(msgKey).ConditionsCount)
                .SetData(idRecord, 8, oDataRecordsNew(msgKey).ActiveEventsInRecCount + oDataRecordsNew(msgKey).ActiveCustomEventsInRecCount)
            End If
        End With
    End Sub

#End Region

#Region "Editing"

    Private Sub cmdEditExport_Click(sender As Object, e As EventArgs) Handles cmdEditExport.Click

        ExportConfiguration(oDataRecordsNew)

    End Sub

    ''' <summary>
    ''' In edit mode, and only when CheckLevel passes, sets or clears the ConditionsOff bit of the
    ''' selected record to match the checkbox. For example, a start bit index of 3 gives mask 8:
    ''' checked ORs in 8, unchecked ANDs with Not 8. IIf evaluates both branches before choosing.
    ''' </summary>
    Private Sub chkWriteEvents_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkWriteEvents.MouseClick

        If chkEdit.Checked Then
            If CheckLevel() Then
                With oDataRecordsNew("id" & FlxRecordInfo.Row)
                    .iBitsConf = IIf(chkWriteEvents.Checked, .iBitsConf Or 2 ^ oDataLoggerInfo.oBitsInfo(eBitsConfiguration.ConditionsOff).iIndexOfStartBit, .iBitsConf And Not CLng(2 ^ oDataLoggerInfo.oBitsInfo(eBitsConfiguration.ConditionsOff).iIndexOfStartBit))
                End With
            End If

        End If

    End Sub


#End Region

#Region "Memory Info"

    ''' <summary>
    ''' Rebuilds the memory grids. Previously cloned flash and USB grids are removed from the parent
    ''' and disposed, then recreated. The designer grid FlxMemoryInfo serves as the RAM grid and is
    ''' never disposed. Each present memory is stacked below the previous one with a 2-pixel gap.
    ''' With the template at Y=10 and height 50, flash goes to 62 and USB to 114; without RAM, flash
    ''' sits at 12, over the hidden template.
    ''' </summary>
    Private Sub MakeListOfMemoryInfo()

        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Dim oDLInfo As ISizeMemoryInfo = oDataLoggerInfo

        If oCollMemoryInfo IsNot Nothing Then
            If oCollMemoryInfo.TryGetValue(eMemoryInfo.eFlash, oGrid) Then
                FlxMemoryInfo.Parent.Controls.Remove(oGrid)
                oGrid.Dispose()
            End If
            If oCollMemoryInfo.TryGetValue(eMemoryInfo.eUSB, oGrid) Then
                FlxMemoryInfo.Parent.Controls.Remove(oGrid)
                oGrid.Dispose()
            End If
        End If

        ' The dictionary is replaced on every call, so only the entries added below exist
        ' afterwards.
        oCollMemoryInfo = New Dictionary(Of Integer, C1.Win.C1FlexGrid.C1FlexGrid)

        'Setting Ram
        If oDLInfo.iSizeOfRam > 0 Then
            oCollMemoryInfo.Add(eMemoryInfo.eRam, FlxMemoryInfo)
        Else
            FlxMemoryInfo.Visible = False
        End If

        'Setting Flash
        If oDLInfo.iSizeOfFlash > 0 Then

            ' Clones come back hidden, so the caller must make them visible.
            oGrid = CloneGrid()

            If oDLInfo.iSizeOfRam > 0 Then
                oGrid.Location = New System.Drawing.Point(FlxMemoryInfo.Location.X, FlxMemoryInfo.Location.Y + FlxMemoryInfo.Size.Height + 2)
            Else
                oGrid.Location = New System.Drawing.Point(FlxMemoryInfo.Location.X, FlxMemoryInfo.Location.Y + 2)
            End If
            oGrid.Styles.Highlight.BackColor = System.Drawing.Color.Orange
            oGrid.Cols(2).StyleNew.BackColor = oGrid.Styles.Highlight.BackColor
            oGrid.SetData(0, 0, sMemoryType(eMemoryInfo.eFlash))

            oCollMemoryInfo.Add(eMemoryInfo.eFlash, oGrid)

        End If

        'Setting USB
        If oDLInfo.iSizeofUSB > 0 Then
            oGrid = CloneGrid()

            If oDLInfo.iSizeOfRam > 0 AndAlso oDLInfo.iSizeOfFlash > 0 Then
                oGrid.Location = New System.Drawing.Point(FlxMemoryInfo.Location.X, FlxMemoryInfo.Location.Y + 2 * (FlxMemoryInfo.Size.Height + 2))
            ElseIf oDLInfo.iSizeOfRam > 0 OrElse oDLInfo.iSizeOfFlash > 0 Then
                oGrid.Location = New System.Drawing.Point(FlxMemoryInfo.Location.X, FlxMemoryInfo.Location.Y + (FlxMemoryInfo.Size.Height + 2))
            Else
                oGrid.Location = New System.Drawing.Point(FlxMemoryInfo.Location.X, FlxMemoryInfo.Location.Y + 2)
            End If

            oGrid.Cols(2).StyleNew.BackColor = System.Drawing.Color.Khaki
            oGrid.Styles.Highlight.BackColor = oGrid.Cols(2).StyleNew.BackColor
            oGrid.SetData(0, 0, sMemoryType(eMemoryInfo.eUSB))

            oCollMemoryInfo.Add(eMemoryInfo.eUSB, oGrid)

        End If

        ' The RAM title is written after cloning, so the clones read their XML from the template
        ' before this title is set and get their own titles set above.
        FlxMemoryInfo.SetData(0, 0, sMemoryType(eMemoryInfo.eRam))

    End Sub

    ''' <summary>
    ''' Copies the template grid by writing it as XML to a memory stream and reading it into a new
    ''' grid. The stream position is reset to 0 before reading. Size and parent are copied, location
    ''' is not, and the grid stays hidden.
    ''' </summary>
    Private Function CloneGrid() As C1.Win.C1FlexGrid.C1FlexGrid

        Dim oStream As New System.IO.MemoryStream
        FlxMemoryInfo.WriteXml(oStream)

        Dim oGrid As New C1.Win.C1FlexGrid.C1FlexGrid
        oStream.Position = 0
        oGrid.ReadXml(oStream)
        oGrid.Visible = False
        oGrid.Size = FlxMemoryInfo.Size
        oGrid.Parent = FlxMemoryInfo.Parent

        Return oGrid

    End Function

#End Region

#Region "Events Configuration"

    ''' <summary>
    ''' In edit mode, column 0 of the clicked row holds a 1-based index into oAllowedEventsInRec.
    ''' Ids above MaxIdEvents are custom events: a click on a row whose column 2 is empty or still
    ''' shows sCustomEvent only selects the row and is cancelled. For standard events, a click
    ''' anywhere in an unchecked row is cancelled once the active count reaches
    ''' iMaxCountEventsInRec. For example, with max 10 and 10 active, checked rows can still be
    ''' unchecked but no new row can be checked.
    ''' </summary>
    Private Sub flxEventsInRec_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxEventsInRecord.BeforeMouseDown

        Dim oFlex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        Dim lRow As Integer = oFlex.HitTest(e.X, e.Y).Row
        Dim lCol As Integer = oFlex.HitTest(e.X, e.Y).Column

        Dim idEvent As Integer = 0

        If oFlex.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell Then

            If chkEdit.Checked Then
                idEvent = oDataLoggerInfo.oAllowedEventsInRec(oFlex(lRow, 0) - 1)
                If idEvent > DatalogerSettings.MaxIdEvents Then

                    If String.IsNullOrEmpty(oFlex.GetData(lRow, 2)) Or
                       oFlex.GetData(lRow, 2) = sCustomEvent Then
                        oFlex.Row = lRow
                        e.Cancel = True
                    End If

                Else
                    If oFlex.GetCellCheck(lRow, 1) = C1.Win.C1FlexGrid.CheckEnum.Unchecked And
                     oDataRecordsNew("id" & FlxRecordInfo.Row).ActiveEventsInRecCount >= oDataLoggerInfo.iMaxCountEventsInRec Then
                        e.Cancel = True
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' The result depends only on the level comparison: a current level equal to or above the
    ''' logger's iMaxLevel passes. The optional row and the chosen record set do not affect it.
    ''' </summary>
    Private Function CheckLevel(Optional ByVal iCurrRow As Integer = 0) As Boolean

        Dim iRow = If(iCurrRow = 0, FlxRecordInfo.Row, iCurrRow)
        Dim oDataRecord As RecordsInfo = If(chkEdit.Checked, oDataRecordsNew, oDataRecords)

        If oDataLoggerInfo.iMaxLevel <= wAktLevel Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Delete on a custom-event row in edit mode clears its name in column 2. The AfterEdit handler
    ''' is then called directly, so the same follow-up as a user edit runs after this programmatic
    ''' change.
    ''' </summary>
    Private Sub flxEventsInRec_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles flxEventsInRecord.KeyDown

        Dim oFlex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        Dim lRow As Integer = oFlex.Row
        Dim lCol As Integer = oFlex.Col

        Dim idEvent As Integer

        Select Case e.KeyCode

            Case Keys.Delete
                idEvent = oDataLoggerInfo.oAllowedEventsInRec(oFlex(lRow, 0) - 1)
                If chkEdit.Checked And idEvent > DatalogerSettings.MaxIdEvents Then
                    oFlex.SetData(lRow, 2, "")
                    flxEventsInRec_AfterEdit(oFlex, New C1.Win.C1FlexGrid.RowColEventArgs(lRow, 2))
                End If

        End Select

    End Sub

#End Region

#Region "Snapshots Configuration"

    ''' <summary>
    ''' Looks up the error code for the parameter and, for each of bits 0 to 13 set in the mask,
    ''' appends "&lt;/div&gt;[bit] name". For example, mask 5 gives entries for bits 0 and 2. An
    ''' unknown parameter, or bits 14 and up, add nothing.
    ''' </summary>
    Private Function GetHexParamBitNames(ByVal wParam As Integer, ByVal wMask As Integer) As String

        Dim strListBits As String
        Dim iCode As Integer

        strListBits = ""

        'find the code of the parameter
        If sErrorNumbersDict.TryGetValue(wParam, iCode) Then

            For i As Int16 = 0 To 13
                If (wMask And 2 ^ i) > 0 Then
                    strListBits &= "</div>[" & i.ToString & "] " & sErrorBitsDict(iCode).GetValue(i)
                End If
            Next

        End If

        Return strListBits

    End Function

    ''' <summary>
    ''' Fills value column 1 of the snapshot grid for one record. Row 1 is before plus after time,
    ''' and row 5 is snapshot size as a percent of record size: 2000 of 8000 gives 25. Rows 6 and 7
    ''' are reset to 0. Rows 8 and 9 turn red when the parameter or condition count is zero.
    ''' Exceptions are only written to the console, leaving the grid partly filled.
    ''' </summary>
    Private Sub FillListSnapshotsConfig(ByVal element As RecordInfo)

        Const wColValue As Integer = 1

        Try

            flxSnapShotsConfig.SetData(1, wColValue, element.iTimeBefore + element.iTimeAfter)
            flxSnapShotsConfig.SetData(2, wColValue, element.iTimeBefore)
            flxSnapShotsConfig.SetData(3, wColValue, element.iTimeAfter)
            flxSnapShotsConfig.SetData(4, wColValue, element.SnapshotsCount)
            flxSnapShotsConfig.SetData(5, wColValue, element.iSnapshotsSize / element.iRecordSize * 100)
            flxSnapShotsConfig.SetData(6, wColValue, 0)
            flxSnapShotsConfig.SetData(7, wColValue, 0)

            For Each iRowSign As eRowNameSnapShots In {eRowNameSnapShots.TotalTime, eRowNameSnapShots.EventsCount, eRowNameSnapShots.EventsInProgressCount, eRowNameSnapShots.SnapShotsSize, eRowNameSnapShots.ParametersCount, eRowNameSnapShots.ConditionsCount}
                flxSnapShotsConfig.Rows(iRowSign).StyleNew.BackColor = Color.FromArgb(224, 220, 220)
            Next

            'Params count

            If element.ParamsCount > 0 Then
                flxSnapShotsConfig.SetData(8, wColValue, element.ParamsCount)
                flxSnapShotsConfig.Rows(8).StyleNew.BackColor = Color.FromArgb(224, 220, 220)
            Else
                flxSnapShotsConfig.SetData(8, wColValue, 0)
                flxSnapShotsConfig.Rows(8).StyleNew.BackColor = Color.Red
            End If

            'conditions count

            If element.ConditionsCount > 0 Then
                flxSnapShotsConfig.SetData(9, wColValue, If(element.ConditionsCount > 0, element.ConditionsCount, 0))
                flxSnapShotsConfig.Rows(9).StyleNew.BackColor = Color.FromArgb(224, 220, 220)
            Else
                flxSnapShotsConfig.Rows(9).StyleNew.BackColor = Color.Red
                flxSnapShotsConfig.SetData(9, wColValue, 0)
            End If

        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the edited snapshot value into the selected record. Count and time edits go through
    ''' CheckSetSnapshotsConfig, which may adjust the record, so count and percent are written back
    ''' to the grid. Then the record size and the duration in column 4 of FlxRecordInfo are
    ''' recalculated, and the snapshot list is refreshed.
    ''' </summary>
    Private Sub flxSnapShots_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSnapShotsConfig.AfterEdit

        Dim iRow As Integer = e.Row
        Dim iCol As Integer = e.Col

        Dim oFlex As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim msgKey As String = "id" & FlxRecordInfo.Row

        Select Case e.Row

            Case 4       'Snapshots count
                oDataRecordsNew(msgKey).SnapshotsCount = oFlex.GetData(4, 1)
                CheckSetSnapshotsConfig(oDataRecordsNew(msgKey), eSnapshotCalc.eSnapshotsSizeMinMax, True)
                flxSnapShotsConfig.SetData(4, 1, oDataRecordsNew(msgKey).SnapshotsCount)
                flxSnapShotsConfig.SetData(5, 1, oDataRecordsNew(msgKey).iSnapshotsSize / oDataRecordsNew(msgKey).iRecordSize * 100)

            Case 5       'Snapshots size
                ' The percent is turned back into a size without CheckSetSnapshotsConfig. For
                ' example, 25 with a record size of 8000 stores 2000.
                oDataRecordsNew(msgKey).iSnapshotsSize = oFlex.GetData(5, 1) * oDataRecordsNew(msgKey).iRecordSize / 100

            Case 3    'time after the event
                oDataRecordsNew(msgKey).iTimeAfter = oFlex.GetData(3, 1)
                CheckSetSnapshotsConfig(oDataRecordsNew(msgKey), eSnapshotCalc.eSnapshotsSizeMinMax, True)

            Case 2    'time before the event
                oDataRecordsNew(msgKey).iTimeBefore = oFlex.GetData(2, 1)
                CheckSetSnapshotsConfig(oDataRecordsNew(msgKey), eSnapshotCalc.eSnapshotsSizeMinMax, True)

        End Select

        ' Record size and duration are recomputed after every edit unless ParamsCount is negative.
        If oDataRecordsNew(msgKey).ParamsCount >= 0 Then
            RecalcRecordSize()
            FlxRecordInfo.SetData(FlxRecordInfo.Row, 4, ConvertDurationToDHMS(oDataRecordsNew(msgKey).CalcDurationbyRecord()))
        End If

        UpdateSnapShotsList(0)
    End Sub

#End Region

End Class
