' Loads parameter files into the application. A dialog picks a file and stores its path and name
' in sFileDlg(0). ParamValuesLoad reads that slot, sends .hzc files below level 7 to the
' background loader, and reads other files to text, where GetContentFromFile checks a
' length-and-checksum header on coded formats before the parameters and PLC code are extracted and
' the load window opens. The same module part also converts printer hard margins into page
' margins, saves parameter addresses as .txt or .a2l, and rewrites the value cells of open
' parameter grids after a language change. Because the loaders read sFileDlg(0), the dialog must
' run first or the slot must already hold a valid file.
Imports System.ComponentModel
Imports System.IO
Imports C1.C1Preview
Imports C1.C1Zip
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports ClsAutomation
Imports PA_Parameter_Namen
Imports HARDLOCKLib

Imports C1.Win.C1FlexGrid
Imports FenneVik.clsMODBUS

Partial Module Params

    ''' <summary>
    ''' Stores the event's Complete value multiplied by 100 in the shared waiting state, so a
    ''' progress display can follow the export.
    ''' </summary>
    Private Sub ExportInProgress(ByVal sender As Object, ByVal e As C1.Win.LongOperationEventArgs)
        sWaiting.lProgressBytesCount = e.Complete * 100
    End Sub

    ''' <summary>
    ''' Wenn die Systemdefault-Units in inches (zoll) sind, dann sind die Druckereinstellungen
    ''' im Formulareditor anders als in mm anzugeben. In Windows ist dies gräßlich hässlich gelöst,
    ''' so daß die Werte "HardMarginX / HardMarginY", welche vom internen Druckertreiber ermittelt werden,
    ''' in mm umzurechnen sind.
    ''' </summary>
    ''' <param name="oDoc"></param>
    ''' <param name="fMargin">Minimum margin</param>
    ''' <param name="sMarginXOffset">Margin offset in mm</param>
    ''' <param name="sMarginYOffset">Margin offset in mm</param>
    Public Sub PrintDocumentMargins(ByRef oDoc As C1PrintDocument, ByVal fMargin As Double, ByRef sMarginXOffset As String, ByRef sMarginYOffset As String)
        ' Returned values are in 1/100 Zoll
        ' Convert to mm: 1 (1/100 Zoll) = 0,254mm
        Dim hmX As Double = oDoc.Document.DefaultPageSettings.HardMarginX * 2.54 / 10
        ' Worked example of this conversion: a HardMarginY of 50 gives 50 * 2.54 / 10 = 12.7 mm.
        Dim hmY As Double = oDoc.Document.DefaultPageSettings.HardMarginY * 2.54 / 10

        ' Each offset is the hard margin plus the minimum margin, formatted with one decimal, with
        ' any decimal comma replaced by a dot so the text parses as a length. For example, hmX
        ' 12.7 and fMargin 5 give " + 17.7mm".
        sMarginXOffset = " + " & Replace((hmX + fMargin).ToString("0.0"), ",", ".") & "mm"
        sMarginYOffset = " + " & Replace((hmY + fMargin).ToString("0.0"), ",", ".") & "mm"

        ' Left and top margins get the same sum as the offsets, without the leading " + ".
        oDoc.PageLayout.PageSettings.LeftMargin = Replace((fMargin + hmX).ToString("0.0"), ",", ".") & "mm"
        oDoc.PageLayout.PageSettings.TopMargin = Replace((fMargin + hmY).ToString("0.0"), ",", ".") & "mm"

        ' The right margin only supplies what the hard margin lacks. With hmX 12.7 and fMargin 5
        ' it is "0mm"; with fMargin 15 it is "2.3mm".
        If hmX >= fMargin Then
            oDoc.PageLayout.PageSettings.RightMargin = "0mm"
        Else
            oDoc.PageLayout.PageSettings.RightMargin = Replace((fMargin - hmX).ToString("0.0"), ",", ".") & "mm"
        End If

        ' Bottom margin follows the same clamp as the right margin, using the Y hard margin.
        If hmY >= fMargin Then
            oDoc.PageLayout.PageSettings.BottomMargin = "0mm"
        Else
            oDoc.PageLayout.PageSettings.BottomMargin = Replace((fMargin - hmY).ToString("0.0"), ",", ".") & "mm"
        End If
    End Sub

    ''' <summary>
    ''' Parameteradressen speichern
    ''' </summary>
    Public Sub ParamAdressSave(ByVal eSaveMode As Definitionen.eSaveModes)
        ' DummyForm supplies the dialog owner through LoadiniDialog and must be closed with
        ' SaveiniDialog on both the OK and the cancel path.
        Dim CMDialog As New DummyForm
        Dim cdlg As New SaveFileDialog

        With cdlg
            ' Slot 18 of sFileDlg remembers the last path and name used for parameter addresses.
            .FileName = sFileDlg(18).sFileName
            .InitialDirectory = sFileDlg(18).sPath
            .Filter = " (*.txt;*.a2l)|*.txt;*.a2l"
            ' Cuts the last four characters, normally an extension such as ".txt", so the dialog
            ' offers the base name. Names shorter than four characters are left unchanged.
            If Len(.FileName) >= 4 Then .FileName = Left(.FileName, Len(.FileName) - 4)
            .OverwritePrompt = True
            .ValidateNames = True
            .Title = "Parameteradressen"
            .CheckPathExists = True
            .CheckFileExists = False

            If .ShowDialog(CMDialog.LoadiniDialog(.Title)) = DialogResult.OK Then
                CMDialog.SaveiniDialog()
                Cursor.Current = Cursors.WaitCursor

                ' Pfad und Dateiname speichern
                sFileDlg(18).sPath = GetPath(.FileName)
                ' The chosen location is stored before writing, so the next dialog reopens there
                ' even if the save fails.
                sFileDlg(18).sFileName = GetFilename(.FileName)

                ' The format is chosen by ".a2l" appearing anywhere in the lower-cased name, not
                ' only at its end. Every other name is written by SaveParamsAddress, and eSaveMode
                ' is passed through unchanged.
                If InStr(LCase(.FileName), ".a2l") Then
                    SaveA2LFile(.FileName, eSaveMode)
                Else
                    SaveParamsAddress(.FileName, eSaveMode)
                End If
                Cursor.Current = Cursors.Default
            Else
                CMDialog.SaveiniDialog()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Params laden, wahlweise mit Dialog
    ''' </summary>
    Public Sub ParamValuesLoad(Optional ByVal bWithDialog As Boolean = True, Optional ByVal bCodedOnly As Boolean = False, Optional ByVal bLoadParamLoop As Boolean = False)
        Dim sParams As String = ""
        Dim sRes As String
        Dim bHWSection, bSWSection As Boolean
        Dim bDataSetLoad As Boolean
        Dim bHardlockDB As Boolean = False
        Dim bCodedAllowed As Boolean

        Try

            ' Load formula file associated to dll ?
            If Definitionen.wFenneVikCustomer <> 7 Or Hardlock.GetMaxLevel(Definitionen.wDongleAccessMode) >= 4 Then
                ' Coded files are allowed unless the customer value is 7 and the dongle's maximum
                ' level is below 4.
                bCodedAllowed = True
            Else
                bCodedAllowed = False
            End If

            ' One pass per selected file. The loop repeats only when a message built into sRes is
            ' confirmed at the end of the pass.
            Do
                sRes = ""
                bDataSetLoad = False

                ' When the dialog is requested and returns no valid file, the method returns.
                ' Without the dialog, the file already held in sFileDlg(0) is loaded directly.
                If bWithDialog AndAlso ParamValuesLoadDialog(bCodedAllowed, bCodedOnly) = False Then
                    If bHardlockDB And bLoadParamLoop Then
                        ' Versuche best. Params trotz Fehlermedung zu laden
                        sRes = Replace(sLanguage(1617), "xxx", vbCrLf & vbCrLf)

                    Else

                        Return

                    End If

                ElseIf InStr(LCase(sFileDlg(0).sFileName), ".hzc") And wAktLevel < 7 Then
                    ' Reached for a .hzc name while the current level is below 7. Such files go to
                    ' LoadParamsInBackground with level 7 only if coded files are allowed;
                    ' otherwise only a message appears.
                    If bCodedAllowed Then
                        ' Params laden
                        Cursor.Current = Cursors.WaitCursor
                        ' On success the data set counts as open and the file joins the
                        ' recent-files list. On failure message 756 is shown.
                        If LoadParamsInBackground(7, True) = False Then
                            If bHardlockDB And bLoadParamLoop Then
                                ' Versuche best. Params trotz Fehlermedung zu laden
                                sRes = sLanguage(756) & vbCrLf & Replace(sLanguage(1617), "xxx", vbCrLf & vbCrLf)

                            Else

                                NORROLIXMsgBox(sLanguage(756), 48, sLanguage(30), -1)
                            End If

                        Else
                            bDataSetFileOpen = True
                            AddToRecentNorrolixFileList(sFileDlg(0).sPath & sFileDlg(0).sFileName)
                            gfrmMain.RecentFilesToButton()
                        End If

                    Else
                        NORROLIXMsgBox(sLanguage(1555), 48, sLanguage(30), -1)
                    End If

                Else

                    ' Covers .norrolix files and .hzc files at level 7 or above. The content lands
                    ' in sParams, and the version list goes to vGlobalHandOver.
                    Cursor.Current = Cursors.WaitCursor
                    If LoadParamsToString(sFileDlg(0).sPath & sFileDlg(0).sFileName, sParams, vGlobalHandOver) = True Then
                        AddToRecentNorrolixFileList(sFileDlg(0).sPath & sFileDlg(0).sFileName)
                        gfrmMain.RecentFilesToButton()
                        'Parameter extrahieren
                        If ExtractParams(sParams, sListPar, bHWSection, bSWSection, wAktLevel) = False Then
                            ' ExtractParams fills sListPar and the two section flags from the
                            ' text; if it reports failure, nothing is shown.
                            Return
                        End If
                        ' Bit mask of sections found: bit 0 for HW, bit 1 for SW, so a file with
                        ' both sections yields 3.
                        wGlobalHandOver = 0
                        If bHWSection Then wGlobalHandOver = (wGlobalHandOver Or &H1)
                        If bSWSection Then wGlobalHandOver = (wGlobalHandOver Or &H2)

                        ' A file with no parameters produces a message instead of the load window.
                        If sListPar.Count = 0 Then
                            NORROLIXMsgBox(sLanguage(29), 48, sLanguage(30), -1)
                        Else
                            Try
                                ' A new load form is created for every load and shown modally.
                                ' RefreshOpenForms runs after it closes, even when showing it
                                ' threw.
                                gfrmParamLoad = New frmParamLoad
                                ShowModalWindow(gfrmParamLoad)
                                gfrmMain.Focus()
                            Catch ex As NullReferenceException
                                MessageBox.Show(ex.ToString)
                            Catch ex As Exception
                                MessageBox.Show(ex.ToString)
                            End Try
                            RefreshOpenForms()
                        End If

                    End If
                    Cursor.Current = Cursors.Default

                End If

                ' A non-empty sRes is shown as a question. A return value of 1 sets bDataSetLoad
                ' and starts another pass.
                If sRes <> "" Then
                    If NORROLIXMsgBox(sRes, 49, sLanguage(30), -1) = 1 Then
                        bDataSetLoad = True
                    End If
                End If
            Loop While bDataSetLoad

        Catch ex As Exception
            ' Any unexpected error is shown in full and then passed to the global handler.
            MessageBox.Show(ex.ToString)
            GlobalErrorHandler()
        Finally

        End Try
    End Sub

    ' Dialog zum Laden der Parameterwerte und Teile des Programmcodes anzeigen
    Public Function ParamValuesLoadDialog(ByVal bCodedAllowed As Boolean, Optional ByVal bCodedOnly As Boolean = False) As Boolean
        ' Single-selection wrapper: true exactly when the dialog returned at least one accepted
        ' file name.
        Return ParamValuesLoadDialog(bCodedAllowed, False, bCodedOnly).Length > 0
    End Function

    ' Dialog zum Laden der Parameterwerte und Teile des Programmcodes anzeigen
    ' bSelectOneorMoreFiles: TRUE, Mehrfachauswahl ist erlaubt
    Public Function ParamValuesLoadDialog(ByVal bCodedAllowed As Boolean, ByVal bSelectOneorMoreFiles As Boolean, Optional ByVal bCodedOnly As Boolean = False) As String()
        ' Starts empty, so cancel, a rejected extension or an exception all return a zero-length
        ' array.
        Dim sFiles() As String = {}
        Dim cdlg As New OpenFileDialog
        Dim CMDialog As New DummyForm

        Try
            ' Parameter laden
            ' ===============
            With cdlg
                ' Bereits ausgesuchten Dateinamen anzeigen
                .FileName = sFileDlg(0).sFileName
                ' Wenn das Verzeichnis noch nicht existiert, dann wähle das Programmverzeichnis
                If Files.CheckTask(Function() Files.CheckPathExist(sFileDlg(0).sPath)) Then
                    ' A remembered folder that no longer exists falls back to the application
                    ' path.
                    .InitialDirectory = sFileDlg(0).sPath
                Else

                    .InitialDirectory = sApplicationPath
                End If
                .Multiselect = bSelectOneorMoreFiles
                ' Coded-only mode offers only .hzc. Otherwise .norrolix is filter 1, and .hzc is
                ' added as filter 2 when coded files are allowed, preselected if the previous name
                ' contained ".hzc".
                If bCodedOnly Then
                    .Filter = sLanguage(87) & " (*.hzc)|*.hzc"
                    .FilterIndex = 1
                    .DefaultExt = "hzc"

                Else
                    .Filter = sLanguage(87) & " (*.norrolix)|*.norrolix"
                    .FilterIndex = 1
                    .DefaultExt = "norrolix"
                    If bCodedAllowed Then
                        .Filter = .Filter & "|" & sLanguage(399) & " (*.hzc)|*.hzc"
                        If InStr(LCase(.FileName), ".hzc") Then
                            .FilterIndex = 2
                            .DefaultExt = "hzc"
                        End If
                    End If
                End If
                .ShowReadOnly = False 'Dialog checkbox readonly will be not shown
                .CheckFileExists = True 'Dialog will check that the specified file exists before returning
                .CheckPathExists = True 'Dialog checks that the specified path exists before returning
                ' Multi-selection and single selection use different title texts.
                .Title = If(.Multiselect, sLanguage(1973), sLanguage(99))     ' "Parameterdatei zum Überspielen laden"

                If .ShowDialog(CMDialog.LoadiniDialog(.Title)) = DialogResult.OK Then
                    ' Only the first selected name is checked, by substring. It is accepted if it
                    ' contains ".hzc", or ".norrolix" when not in coded-only mode.
                    If (InStr(LCase(.FileName), ".hzc") Or (InStr(LCase(.FileName), ".norrolix") And Not bCodedOnly)) Then
                        ' Dialog ini-Datei schreiben und Dialog entladen
                        CMDialog.SaveiniDialog()

                        ' Pfad und Dateiname speichern
                        sFileDlg(0).sPath = GetPath(.FileName)
                        ' With multi-selection, the remembered path and name come from the first
                        ' selected file, while all names are returned through FileNames.
                        sFileDlg(0).sFileName = GetFilename(.FileName)

                        sFiles = .FileNames()

                    Else
                        ' A rejected extension leaves sFiles empty, and the dialog settings are
                        ' not saved on this path.
                        NORROLIXMsgBox(sLanguage(667) & vbCrLf & sLanguage(1812), 48, sLanguage(99), -1)
                    End If
                Else
                    CMDialog.SaveiniDialog()
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Recomputed after every dialog outcome, because the dialog itself was modal.
            bModalWindowActive = isModalFormsOpened()
        End Try

        Return sFiles
    End Function

    ''' <summary>
    '''   Parameterdatei in Strings laden
    ''' </summary>
    ''' <param name="sFileName">Die zu ladende Datei</param>
    ''' <param name="sParams">Der Inhalt der Datei</param>
    ''' <param name="vVersions">Zugehörige Versionsliste</param>
    ''' <returns>TRUE, wenn die Datei existiert und geladen wurde</returns>
    Public Function LoadParamsToString(ByVal sFileName As String, ByRef sParams As String, Optional ByRef vVersions As Object = Nothing) As Boolean
        ' Parameter aus Datei einlesen

        Try
            ' Stays False when the file does not exist or reading throws.
            LoadParamsToString = False
            If File.Exists(sFileName) Then

                ' Datei auspacken und einlesen
                sParams = GetContentFromFile(sFileName)
                ' GetContentFromFile returns empty text when a coded file fails its header checks,
                ' so empty content means failure for .hzc, .tmp and .cfgc. For plain files, empty
                ' text is still loaded.
                If sParams = "" AndAlso (InStr(LCase(sFileName), ".hzc") > 0 Or InStr(LCase(sFileName), ".tmp") > 0 Or IO.Path.GetExtension(sFileName) = ".cfgc") Then Return False

                ' Die verschiedenen Versionsstände auslesen
                vVersions = New Object(2) {}
                ' The array created above is replaced by the three entries GetVersions returns
                ' (HW, SW, UW).
                vVersions = GetVersions(sParams)

                ' Extract PLC code
                If InStr(LCase(sFileName), ".hzc") Or InStr(LCase(sFileName), ".tmp") Then
                    ' The PLC code goes to the shared sFilePLC. The third argument is False for
                    ' .hzc and .tmp files and True for all others.
                    sFilePLC = ExtractPLCCode(sParams, True, False)

                Else
                    sFilePLC = ExtractPLCCode(sParams, True, True)
                End If
                ' True means the file existed and was read. Parameter extraction is left to the
                ' caller.
                LoadParamsToString = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

            LoadParamsToString = False
        End Try
    End Function

    '******************************************************************************
    ' function Versionsstände aus einem String lesen
    '******************************************************************************
    Public Function GetVersions(ByVal sParams As String) As String()

        ' Fixed order that callers index by position: 0 is the [HW] entry, 1 is [SW], 2 is [UW],
        ' each read with GetProfileString argument 1.
        Dim arrVersions(2) As String

        arrVersions(0) = GetProfileString(sParams, "[HW]", 1)
        arrVersions(1) = GetProfileString(sParams, "[SW]", 1)
        arrVersions(2) = GetProfileString(sParams, "[UW]", 1)

        Return arrVersions
    End Function

    ''' <summary>
    ''' Reads the whole file as bytes. Names containing .hzc or .tmp, or with the exact extension
    ''' .cfgc, must start with a 6-byte header: bytes 0–3 give the content length as a little-endian
    ''' value, and bytes 4–5 give a 16-bit checksum. After both checks pass, the header is removed
    ''' and Hardlock.PutText processes the buffer in place. Every failure returns an empty string.
    ''' Other files are converted to text as read.
    ''' </summary>
    Public Function GetContentFromFile(ByVal sFileName As String) As String

        Dim sParam As String = String.Empty
        Dim byDaten() As Byte
        Dim lAnzBytesDaten As Integer
        Dim lContentLength, lContentCheckSum As Integer

        lAnzBytesDaten = My.Computer.FileSystem.GetFileInfo(sFileName).Length

        ReDim byDaten(lAnzBytesDaten - 1)
        byDaten = My.Computer.FileSystem.ReadAllBytes(sFileName)

        ' .hzc and .tmp are matched as lower-cased substrings, while .cfgc must be the exact,
        ' case-sensitive extension.
        If InStr(LCase(sFileName), ".hzc") Or InStr(LCase(sFileName), ".tmp") Or IO.Path.GetExtension(sFileName) = ".cfgc" Then

            ' Dateilänge
            lContentLength = lAnzBytesDaten - 6     ' By stripping head32 (Content size + Checksum)

            ' Prüfsumme
            If lContentLength <> (byDaten(0) + (byDaten(1) * 256.0) + ((byDaten(2) + (byDaten(3) * 256.0)) * 65536)) Then
                ' Example: a 1006-byte file must declare 1000 in its header, stored as bytes E8 03
                ' 00 00, since 232 + 3 * 256 = 1000. On a mismatch a message appears only outside
                ' command mode, with its own text for .cfgc, and empty text is returned.
                If Not bInCommandMode Then
                    If IO.Path.GetExtension(sFileName) = ".cfgc" Then
                        NORROLIXMsgBox(sLanguage(1812), 48, sLanguage(1683), -1)
                    Else
                        NORROLIXMsgBox(sLanguage(667), 48, sLanguage(30), -1)
                    End If
                End If

                Return sParam
            Else
                ' Low byte plus high byte times 256 gives the stored checksum, in the range 0 to
                ' 65535.
                lContentCheckSum = byDaten(4) + (byDaten(5) * 256.0)
            End If

            ' Moves the content down over the 6 header bytes, then shortens the array. A 1006-byte
            ' file leaves 1000 bytes.
            Array.Copy(byDaten, 6, byDaten, 0, byDaten.Length - 6)
            ReDim Preserve byDaten(byDaten.Length - 6 - 1)

            ' The hash over lContentLength bytes is reduced to 16 bits so it can be compared with
            ' the stored value: 70000 becomes 70000 - 65536 = 4464. Int floors, so a negative hash
            ' such as -1 becomes 65535 and always lands in 0..65535.
            Dim calculatedCheckSum As Integer = Hardlock.CalculateHashCode(byDaten, lContentLength, 0)
            calculatedCheckSum -= (Int(calculatedCheckSum / 65536) * 65536)

            ' A checksum mismatch is handled like a length mismatch: a message outside command
            ' mode, then empty text.
            If calculatedCheckSum <> lContentCheckSum Then
                If Not bInCommandMode Then
                    NORROLIXMsgBox(sLanguage(667), 48, sLanguage(30), -1)
                End If
                Return sParam

            Else
                ' Hashcode löschen
                Hardlock.PutText(byDaten, byDaten, lContentLength)

            End If
        End If

        ' For coded files the text comes from the buffer as PutText left it; other files are
        ' converted exactly as read.
        sParam = BytesToString(byDaten, 0)

        ' Line endings are normalised to CRLF so later section and line parsing sees one format.
        ConvertUnixEolToWindowsEol(sParam)

        Return sParam
    End Function

    ''' <summary>
    '''   Law all value from the lists to the list again. Needed after the language was changed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub AllValuesRebuild()
        ' Rebuilds the displayed value text, range text and value colour in the four list grids
        ' and, if active, the parametrizing grid, from the current sParams data.
        Dim indxList As Short
        Dim lParIndex As Integer
        Dim sBuffer As String = ""
        Dim sevList As C1FlexGrid = Nothing
        Dim rngCell As C1.Win.C1FlexGrid.CellRange

        Try
            ' First call? Then exit. Forms called later, they would be set in Form loador in Form activate
            If frmLvwListe(0) Is Nothing Then Return

            ' Only frmLvwListe(0) is checked for Nothing; list forms 1 to 3 are expected to exist
            ' whenever form 0 does.
            For indxList = 0 To 3
                ' Update grid
                sevList = frmLvwListe(indxList)._sevList_0
                With sevList
                    ' BeginUpdate suppresses repainting while every row is rewritten.
                    ' RowsCountNotEmpty runs before the loop and RowsCountChange after it, so both
                    ' calls must stay around the loop.
                    .BeginUpdate()

                    RowsCountNotEmpty(sevList, True)
                    ' Each data row's UserData holds the index into sParams of the parameter shown
                    ' in that row.
                    For lParIndex = .Rows.Fixed To .Rows.Count - 1
                        ' A parameter whose lNumber equals its lFieldRefNumber and that has bText
                        ' set is shown as text; every other parameter is formatted from fValue.
                        If sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).lNumber = sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).lFieldRefNumber And sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).bText Then
                            sBuffer = GetParamTextFormat(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData), Nothing)
                        Else
                            sBuffer = GetParamFormat(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData), sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).fValue, True)
                        End If

                        ' Column 2 holds the value and column 4 the range text. Each is written
                        ' only when it differs, which avoids needless cell updates.
                        If sevList(lParIndex, 2) <> sBuffer Then sevList(lParIndex, 2) = sBuffer
                        If sevList(lParIndex, 4) <> sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).sParNameRange Then sevList(lParIndex, 4) = sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).sParNameRange

                        ' Range Check (red color)
                        If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).bParamValueExceed Then
                            ' Colour priority: red for an exceeded value, but only under a
                            ' development flag; then the measurement colour for list number 1;
                            ' otherwise the normal window text colour.
                            rngCell = sevList.GetCellRange(lParIndex, 2)
                            rngCell.StyleNew.ForeColor = Color.Red

                        Else
                            If sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).wListNumber = 1 Then
                                rngCell = sevList.GetCellRange(lParIndex, 2)
                                rngCell.StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                            Else
                                rngCell = sevList.GetCellRange(lParIndex, 2)
                                rngCell.StyleNew.ForeColor = SystemColors.WindowText
                            End If
                        End If

                    Next lParIndex

                    ' Row-count handling after the loop, paired with RowsCountNotEmpty before it,
                    ' and done before EndUpdate repaints the grid.
                    RowsCountChange(sevList, False, False, True)
                    .EndUpdate()
                End With
            Next indxList

            If bParametrizingActive Then
                ' The parametrizing grid exists only while parametrizing is active, so it is
                ' refreshed only then.
                sevList = gfrmParametrizing._sevList_0

                ' Update grid
                With sevList
                    .BeginUpdate()
                    RowsCountNotEmpty(sevList, True)
                    For lParIndex = .Rows.Fixed To .Rows.Count - 1
                        ' Unlike the list grids, this grid always uses the numeric format, with no
                        ' text branch.
                        sBuffer = GetParamFormat(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData), sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).fValue, True)

                        If sevList(lParIndex, 2) <> sBuffer Then sevList(lParIndex, 2) = sBuffer
                        If sevList(lParIndex, 4) <> sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).sParNameRange Then sevList(lParIndex, 4) = sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).sParNameRange

                        ' Range Check (red color)
                        If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).bParamValueExceed Then
                            rngCell = sevList.GetCellRange(lParIndex, 2)
                            rngCell.StyleNew.ForeColor = Color.Red

                        Else
                            If sParams(CInt(CType(sevList.Rows(lParIndex), C1.Win.C1FlexGrid.RowCol).UserData)).wListNumber = 1 Then
                                rngCell = sevList.GetCellRange(lParIndex, 2)
                                rngCell.StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                            Else
                                rngCell = sevList.GetCellRange(lParIndex, 2)
                                rngCell.StyleNew.ForeColor = SystemColors.WindowText
                            End If
                        End If
                    Next lParIndex

                    ' Same closing step as for the list grids, before repainting resumes.
                    RowsCountChange(sevList, False, False, True)
                    .EndUpdate()
                End With
            End If

        Catch ex As Exception
            ' Errors are only shown; any grid updated before the failure keeps its new values.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Module
