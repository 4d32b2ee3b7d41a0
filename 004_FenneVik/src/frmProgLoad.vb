' Lets the user pick a program download file, checks it against the connected device's software
' and hardware version, and gates the download on a code check. Candidate files enter through
' NewProgFile, called from Load when a file is preselected or from the browse dialog. NewProgFile
' validates the file, records it in a SQLite table and appends it to the combo box, while
' sDownloadFile keeps the full paths at the same indexes. The OK click resolves the file,
' remembers its folder, and runs a code or bootloader check that sets wGlobalReturnValue to -1. It
' then re-checks versions and asks the user before closing; if the check fails, it restores the
' remembered folder. The caller reads the outcome from the shared globals wGlobalReturnValue,
' sWaiting.wReturnValue and bAutoDownload.
Option Strict Off
Option Explicit On 

Imports C1.Win.C1Input
Imports System.IO

Friend Class frmProgLoad
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Becomes True only after Load has finished its setup.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False

    ''' <summary>
    ''' Initial length of sDownloadFile; the first ReDim Preserve in NewProgFile resizes the array
    ''' to exactly wDwnFileCount + 1 entries.
    ''' </summary>
    Private Const kMaxDownloadFile As Short = 20
    ''' <summary>
    ''' Code the user expects the file to carry. It is set from the file-name suffix, the text box
    ''' or cmdGetCode, and cmdOk compares it with GetCodeFromFile.
    ''' </summary>
    Private lDownloadCode As Integer
    ''' <summary>
    ''' Full paths, index-parallel to cmbProgFile.Items, whose entries show only a shortened form of
    ''' each path.
    ''' </summary>
    Private sDownloadFile(kMaxDownloadFile - 1) As String
    ''' <summary>
    ''' Number of filled entries in sDownloadFile; CheckButtons enables OK and GetCode only when it
    ''' is above zero.
    ''' </summary>
    Private wDwnFileCount As Short
    ''' <summary>
    ''' Value 0 to 3 taken from the low two bits of wGlobalHandOver. It selects dialog slot
    ''' sFileDlg(2 + mode), the captions and, on XIOS with mode 2, the .dat filter.
    ''' </summary>
    Private wProgramLoadMode As Short
    ''' <summary>
    ''' Remembered auto-download choice that CheckButtons copies into chkAutoDownload whenever the
    ''' box is shown.
    ''' </summary>
    Private bAutoDownloadChecked As Boolean

    ''' <summary>
    ''' SQLite file under the application data path that AddDwnToDB writes accepted download files
    ''' into.
    ''' </summary>
    Private sDBFile As String = Definitionen.sApplicationDataPath & "/VersionsNet1.sqlite"
    ''' <summary>
    ''' Connection used by AddDwnToDB; FormClosed closes it and sets it to Nothing.
    ''' </summary>
    Private sVersionsDBConn As SQLite.SQLiteConnection
    ''' <summary>
    ''' Load-mode value stored with the file in the database when cmdOk confirms a download.
    ''' </summary>
    Private wLoadModeTag As Integer
    ''' <summary>
    ''' Filled ByRef by FindSoftHardVersion. It selects the bootloader branch in cmdOk and is passed
    ''' to VerifyDownloadAcceptance.
    ''' </summary>
    Private bBootBoot As Boolean


    '================================================================================
    'The Loading of the form donï¿½t work with the standard module because it must be
    'modal to the calling form and not the application it self
    '================================================================================
    Private Sub frmProgLoad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Wait cursor for the setup below, which may validate a preselected file.
        Cursor.Current = Cursors.WaitCursor

        ' Start with code 0 and return value 0, so closing the form without a confirmed download
        ' reports nothing to load.
        txtCode.Text = "0"
        lDownloadCode = 0
        wGlobalReturnValue = 0

        ' Must run before SetLanguageText, which reads the mode. Example: wGlobalHandOver = 10 (8
        ' + 2) gives mode 2 and, through bit 8 below, preselects the file stored in sFileDlg(4).
        wProgramLoadMode = wGlobalHandOver And 3

        '-----------------------set Language Text----------------------------------------
        SetLanguageText()

        '-----------------------load from INI File---------------------------------------
        LoadIniProgLoad()

        ' Places the window at its remembered start position.
        SetWinStartPos(Me)
        'Code GET only FOR TEST datClientRw
        If GetMaxLevel(wDongleAccessMode) = 7 Then
            cmdGetCode.Visible = True
        Else
            cmdGetCode.Visible = False
        End If

        ' Bit 8 of the hand-over value means the file remembered for this mode is validated and
        ' added right away.
        If (wGlobalHandOver And 8) <> 0 Then
            NewProgFile(sFileDlg(2 + wProgramLoadMode).sPath & sFileDlg(2 + wProgramLoadMode).sFileName)
        Else
            ' Without a preselected file, only the combo width is adjusted.
            ComboWidth(cmbProgFile, Me)
        End If


        ' Focus starts on the file list.
        ActiveControl = cmbProgFile

        ' Restore the normal cursor after setup.
        Cursor.Current = Cursors.Default

        ' Mark setup as complete.
        bFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' The help file is reassigned each time the form becomes visible.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If (Visible) Then
            ' Uses the current help file path from Definitionen.
            HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Derives the program code from the displayed text, between the last "_" and the last ".dwn".
    ''' Example: "prog_1234.dwn" gives wStart 6 and wLength 4, so the code is "1234". Without ".dwn"
    ''' the length is negative and the code stays "0". A non-numeric part such as "prog" also falls
    ''' back to "0".
    ''' </summary>
    Private Sub cmbProgFile_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProgFile.SelectedIndexChanged
        Dim sProgCode As String
        Dim wStart As Short
        Dim wLength As Short

        sProgCode = ""
        sProgCode = "0"

        ' An empty selection leaves the code at "0".
        If cmbProgFile.Text <> "" Then
            ' InStrRev returns 0 when there is no "_", so wStart becomes 1 and the text is taken
            ' from the start.
            wStart = InStrRev(cmbProgFile.Text, "_", Len(cmbProgFile.Text), CompareMethod.Binary) + 1
            wLength = InStrRev(cmbProgFile.Text, ".dwn", Len(cmbProgFile.Text), CompareMethod.Binary) - wStart

            ' Extracts the code only when a ".dwn" suffix follows the underscore.
            If wStart > 0 And wLength > 0 Then
                sProgCode = Mid(cmbProgFile.Text, wStart, wLength)
            End If
            ' A non-numeric slice falls back to "0".
            If IsNumeric(sProgCode) = False Then
                sProgCode = "0"
            End If
        End If
        ' The text box and lDownloadCode are updated together, so cmdOk compares against the shown
        ' value.
        txtCode.Text = sProgCode
        ' Val turns the numeric string into the integer code.
        lDownloadCode = Val(sProgCode)
    End Sub


    ''' <summary>
    ''' Key handling is delegated to the shared GlobalKeyHandler with this form.
    ''' </summary>
    Private Sub frmProgLoad_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Lets the user choose a file; an accepted choice becomes the remembered file for this mode
    ''' and goes through NewProgFile.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' Any exception during browsing goes to GlobalErrorHandler.
        Try

        ' The dummy form is the dialog owner; LoadiniDialog positions it and SaveiniDialog stores
        ' its placement afterwards.
        Using frmDummy As New DummyForm, dlgOpen As New System.Windows.Forms.OpenFileDialog

        With dlgOpen
            ' With nothing chosen, the dialog starts at the last remembered file for this mode;
            ' otherwise it starts at the selected entry's full path.
            If cmbProgFile.Text = "" Then
                .FileName = sFileDlg(2 + wProgramLoadMode).sFileName
                .InitialDirectory = sFileDlg(2 + wProgramLoadMode).sPath
            Else
                .FileName = GetFilename(sDownloadFile(cmbProgFile.SelectedIndex))
                .InitialDirectory = GetPath(sDownloadFile(cmbProgFile.SelectedIndex))
            End If

            ' XIOS in mode 2 loads .dat project files; every other case loads .dwn files.
            If (sProperties.eHwPlatform = ePlatformTypes.eXIOS And wProgramLoadMode = 2) Then
                .Filter = "Dat-Files (*.dat)|*.dat"
                .DefaultExt = "dat"
            Else
                .Filter = sLanguage(89) & " (*.dwn)|*.dwn"
                .DefaultExt = "dwn"
            End If

            ' Only one filter exists, so index 1 selects it.
            .FilterIndex = 1

            .ShowReadOnly = False
            ' The dialog itself rejects names of files or folders that do not exist.
            .CheckFileExists = True
            .CheckPathExists = True

            ' The title follows the same mode rules as the form caption in SetLanguageText.
            If (wProgramLoadMode = 0) Then
                .Title = sLanguage(90)
            ElseIf (sProperties.eHwPlatform = ePlatformTypes.eXIOS And wProgramLoadMode = 2) Then
                .Title = sLanguage(1506) 'Load AppPorject aus Variable aufgelï¿½ste Resource
            Else
                .Title = sLanguage(91)
            End If

            ' Only an OK result is processed; cancelling changes nothing.
            If .ShowDialog(LoadiniDialog(frmDummy, .Title)) = Windows.Forms.DialogResult.OK Then
                ' A file whose extension string differs from "." & DefaultExt is ignored without a
                ' message. Under the default binary comparison the match is case-sensitive.
                If (GetFileExtension(.FileName) = "." & .DefaultExt) Then
                    ' The remembered folder and name are updated before validation, so the next
                    ' browse starts there even if NewProgFile rejects the file.
                    sFileDlg(2 + wProgramLoadMode).sPath = GetPath(.FileName)
                    sFileDlg(2 + wProgramLoadMode).sFileName = GetFilename(.FileName)

                    ' Validation and adding to the list happen in NewProgFile.
                    NewProgFile(sFileDlg(2 + wProgramLoadMode).sPath & sFileDlg(2 + wProgramLoadMode).sFileName)
                End If
            End If

            ' Dialog placement is saved whether or not a file was chosen.
            SaveiniDialog(frmDummy)

        End With
        End Using
        Catch e As Exception
            ' Errors are reported through the shared handler, not rethrown.
            GlobalErrorHandler()
        End Try
    End Sub


    ''' <summary>
    ''' Validates a file and adds it to the list. A missing file is skipped; a rejected file only
    ''' shows the download message. Buttons and combo width are refreshed in every case.
    ''' </summary>
    Private Sub NewProgFile(sFile As String)

        ' Version structures filled ByRef by FindSoftHardVersion and VerifyDownloadAcceptance.
        Dim SW_Version As New SW_VersionStruct
        Dim sDownFileVersion As New VersionStruct
        Dim sDownFileHwVersion As New SystemPropertyStruct

        ' Result code from the version read and the acceptance check.
        Dim lReturnCode As Integer

        ' A missing file skips validation but still reaches CheckButtons and ComboWidth.
        If CheckFileExistAsync(sFile, 200L) Then

            'Ergebnis wird in sProperties gespeichert, oder bei XIOs als temporarer Wert in temp.version.txt
            lReturnCode = FindSoftHardVersion(sFile, SW_Version, sDownFileVersion, bBootBoot)

            ' The acceptance check runs only after a successful read or return code 592; any other
            ' code goes straight to the decision below unchanged.
            If ((lReturnCode = 0) OrElse (lReturnCode = 592)) Then
                ' May replace the code from the version read.
                lReturnCode = VerifyDownloadAcceptance(SW_Version, sDownFileVersion, sDownFileHwVersion, wProgramLoadMode, bBootBoot)
            End If
            '592: no Hardware Version
            If (((lReturnCode <= 0) OrElse (lReturnCode = 592)) Or (lReturnCode = 595)) Then

                'plausibles SW-File -> soll in NORROLIX_Customer SQL DB gespeichert werden um bei folgenden Start des Programmes wieder zur Verfï¿½gung zu stehen.
                AddDwnToDB(sFile, wProgramLoadMode, SW_Version, sDownFileVersion)


                ' Codes of 0 or less, 592 and 595 count as accepted. Duplicates are found by exact
                ' path string and only reselected, so the list never holds the same path twice.
                If (sDownloadFile.Contains(sFile)) Then
                    'sDownloadFile already in Combobox - > select entry
                    cmbProgFile.SelectedIndex = Array.IndexOf(sDownloadFile, sFile)
                Else
                    'Neue Datei -> Verschiebe File in Kanten Directory und speichern als File Kandidat
                    ReDim Preserve sDownloadFile(wDwnFileCount)
                    ' Stored at the same index the combo item gets next, which keeps sDownloadFile
                    ' and cmbProgFile.Items aligned.
                    sDownloadFile(wDwnFileCount) = sFile

                    ' The display text is shortened to the combo width minus the scrollbar; the
                    ' tooltip later shows the full path for shortened items.
                    cmbProgFile.Items.Add((PathShorten(sFile, cmbProgFile.Width - SystemInformation.VerticalScrollBarWidth)))
                    ' Count the new entry.
                    wDwnFileCount = wDwnFileCount + 1
                    ' Selecting the new item fires SelectedIndexChanged, which derives the code
                    ' from its name.
                    cmbProgFile.SelectedIndex = cmbProgFile.Items.Count - 1
                End If
            Else
                'File ist fï¿½r Regler oder Programmsprache (Englisch /Deutsch )falsch oder Versionsunterschied zu gross
                ShowDownloadMessage(lReturnCode, sDownFileHwVersion, False)
            End If
        End If
        ' Runs even for missing or rejected files, so the OK state always matches the current list
        ' and connection.
        CheckButtons()
        ' Re-fits the combo to its entries.
        ComboWidth(cmbProgFile, Me)
    End Sub

    ''' <summary>
    ''' Cancel reports no download: -1 in sWaiting and 0 in the global return value.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        sWaiting.wReturnValue = -1
        ' Zero means no download for the caller.
        wGlobalReturnValue = 0
        ' Closing ends the form.
        Close()
    End Sub

    ''' <summary>
    ''' Reads the code stored inside the chosen file and puts it into the text box. The OK check
    ''' then passes for that file on the non-bootloader path.
    ''' </summary>
    Private Sub cmdGetCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetCode.Click

        ' Path of the file to read.
        Dim sFile As String

        ' Start with an empty path.
        sFile = ""

        ' With no list selection, the typed combo text is used as the path.
        If cmbProgFile.SelectedIndex = -1 Then
            sFile = cmbProgFile.Text
        Else
            ' Full path of the selected entry.
            sFile = sDownloadFile(cmbProgFile.SelectedIndex)
        End If

        ' A missing file shows message 37 and puts focus back on the file list.
        If CheckFileExistAsync(sFile, 200L) Then
            ' Wait cursor while the file is read.
            Cursor.Current = Cursors.WaitCursor

            ' Overwrites any code the user typed.
            lDownloadCode = GetCodeFromFile(sFile)
            ' Show the read code.
            txtCode.Text = CStr(lDownloadCode)

            ' Restore the normal cursor.
            Cursor.Current = Cursors.Default

        Else
            ' Caption for the missing-file message.
            Dim sCaption As String
            ' Same caption choice as in cmdOk.
            If (wProgramLoadMode = 0) Then
                sCaption = sLanguage(33)
            ElseIf (sProperties.eHwPlatform = ePlatformTypes.eXIOS) Then
                sCaption = sLanguage(1759)      'Load Project from variable
            Else
                sCaption = sLanguage(43)
            End If

            ' Message 37 reports the missing file.
            NORROLIXMsgBox(sLanguage(37), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, sCaption, -1)
            ' Focus back on the file list.
            cmbProgFile.Focus()

        End If
    End Sub


    ''' <summary>
    ''' Decides whether the chosen file may be downloaded. wGlobalReturnValue = -1 marks a pass at
    ''' each stage. A final pass stores the file, saves auto-download and closes the form. Anything
    ''' else restores the folder that was remembered before.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        ' File size, used only by the M16C bootloader rule.
        Dim Length As Integer
        Dim sFile As String
        Dim sCaption As String
        Dim sProgFileBackUp As String
        ' Code read from the file.
        Dim lCheckCode As Integer

        sFile = ""
        sProgFileBackUp = ""

        ' The frame stays disabled while checks and message boxes run, and is enabled again below
        ' on every path.
        fraProgl.Enabled = False

        ' Message caption chosen by load mode and platform.
        If wProgramLoadMode = 0 Then
            sCaption = sLanguage(33)
        ElseIf (sProperties.eHwPlatform = ePlatformTypes.eXIOS) Then
            sCaption = sLanguage(1759)      'Load Project from variable
        Else
            sCaption = sLanguage(43)
        End If

        'Beginn der Routine
        If bOnline Or bHandprogrammerComm Then

            ' With no list selection, the typed text is treated as a path.
            If cmbProgFile.SelectedIndex = -1 Then
                sFile = cmbProgFile.Text
            Else
                sFile = sDownloadFile(cmbProgFile.SelectedIndex)
            End If

            ' Copy of the selected path, used for the database entry even if sFile is changed
            ' after the copy step.
            If CheckFileExistAsync(sFile, 200L) Then
                'Bei mehreren DownLoad Files wird die Kombobox gefï¿½llt und Index = -1 !!!!!!!!!!!!!!!!!!!!!
                'nachfolgender Code wird ausgefï¿½hrt wenn in der wenn in der Kombobox genau 1 Lï¿½nge
                sProgFileBackUp = sFile

                'Structure CodeName used the Dongle SN, Code must be write only once
                sFileDlg(2 + wProgramLoadMode).sPath = GetPath(sFile)
                ' The folder is remembered before the checks; the final Else restores it through
                ' RestoreFolderAndFileName if the download does not go ahead.
                sFileDlg(2 + wProgramLoadMode).sFileName = GetFilename(sFile)

                'Lï¿½schen der Code datei im Original Directory nur auf eigenen Wunsch

                If (StoreFolderAndFileName(2 + wProgramLoadMode, sFileDlg(2 + wProgramLoadMode).sPath, sFileDlg(2 + wProgramLoadMode).sFileName)) Then
                    ' When StoreFolderAndFileName returns True, the file is copied and sFile is
                    ' rebuilt from the sFileDlg slot. All later checks use that path.
                    CopyProgrammToTempFolder(sFileDlg(2 + wProgramLoadMode).sPath, sFileDlg(2 + wProgramLoadMode).sFileName)
                    sFile = Path.Combine(sFileDlg(2 + wProgramLoadMode).sPath, sFileDlg(2 + wProgramLoadMode).sFileName)
                End If

                ' Bootloader branch, taken only with bBootBoot and this exact device version
                ' triple. The file passes when its code equals lDownloadCode - 17 (entered 1017
                ' accepts file code 1000). Otherwise it passes by system-name rules.
                If bBootBoot And sProperties.sSwVersion.lCustomer = 65 And sProperties.sSwVersion.lVariant = 5 And sProperties.sSwVersion.lChangeIndex = 35 Then
                    wGlobalReturnValue = 0
                    Cursor.Current = Cursors.WaitCursor

                    ' FileLen returns Long; the M16C rule needs exactly 32768 bytes.
                    Length = CInt(FileLen(sFile))

                    ' Code read from the file.
                    lCheckCode = GetCodeFromFile(sFile)

                    Cursor.Current = Cursors.Default

                    ' First rule: the file code must be 17 below the entered code.
                    If lCheckCode = lDownloadCode - 17 Then
                        wGlobalReturnValue = -1
                    Else
                        ' M16C: size and one of two listed codes; MPC565: always accepted; others
                        ' only in a development build with a bootloader.
                        If sProperties.sSystemName = "Bootloader M16C" Then
                            If Length = 32768 And (lCheckCode = 3306 Or lCheckCode = 62669) Then
                                wGlobalReturnValue = -1
                            End If
                        ElseIf sProperties.sSystemName = "Bootloader MPC565" Then
                            wGlobalReturnValue = -1
                        Else
                            If bNORROLIXDevelopment = True And sProperties.bBootloader = True Then

                                wGlobalReturnValue = -1 'Boot Boot FlashFile
                            End If

                        End If

                    End If
                    ' No rule matched, so message 32 is shown and the return value stays 0.
                    If wGlobalReturnValue = 0 Then
                        NORROLIXMsgBox(sLanguage(32), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, sCaption, -1)
                    End If
                Else

                    ' Access level 7, production or employee flags skip the code comparison
                    ' entirely.
                    If GetMaxLevel(wDongleAccessMode) = 7 Or bNORROLIXProduction = True Or bNORROLIXEmployee = True Then
                        wGlobalReturnValue = -1 'datClientRw '923

                    Else
                        ' Wait cursor while the file is read.
                        Cursor.Current = Cursors.WaitCursor

                        ' Code read from the file.
                        lCheckCode = GetCodeFromFile(sFile)

                        Cursor.Current = Cursors.Default

                        ' Other users need an exact match between the file's code and the entered
                        ' code.
                        If lCheckCode = lDownloadCode Then
                            wGlobalReturnValue = -1
                        Else
                            ' Message 32 reports a code mismatch.
                            NORROLIXMsgBox(sLanguage(32), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, sCaption, -1)
                        End If
                    End If

                End If
            Else
                ' The file does not exist.
                NORROLIXMsgBox(sLanguage(37), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, sCaption, -1)
            End If
        Else
            ' Neither online nor connected to the handprogrammer, so nothing is checked.
            NORROLIXMsgBox(sLanguage(117), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, sCaption, -1)
        End If
        ' Re-enabled on every path before the outcome is handled.
        fraProgl.Enabled = True

        ' A passed check validates the versions again and asks the user before committing.
        If wGlobalReturnValue = -1 Then

            ' Result of the second version check.
            Dim lReturnCode As Integer
            ' True when the user confirms the download.
            Dim bShowDownloadMessage As Boolean
            ' Version structures for the second check.
            Dim SW_Version As New SW_VersionStruct

            Dim sDownFileVersion As New VersionStruct
            Dim sDownFileHwVersion As New SystemPropertyStruct

            'Ergebnis wird in sProperties gespeichert, oder bei XIOs als temporarer Wert in temp.version.txt
            lReturnCode = FindSoftHardVersion(sFile, SW_Version, sDownFileVersion, bBootBoot)

            ' Here only code 0 leads to the acceptance check; unlike NewProgFile, code 592 goes
            ' straight to ShowDownloadMessage.
            If lReturnCode = 0 Then
                ' Acceptance check against the current device.
                lReturnCode = VerifyDownloadAcceptance(SW_Version, sDownFileVersion, sDownFileHwVersion, wProgramLoadMode, bBootBoot)
            End If
            'Zeige Fragenbox
            bShowDownloadMessage = ShowDownloadMessage(lReturnCode, sDownFileHwVersion, True)

            ' True means the user confirmed. The database row uses the path before any temp copy
            ' and wLoadModeTag.
            If bShowDownloadMessage = True Then
                'Add File in NORROLIX_Customer SQL DB
                AddDwnToDB(sProgFileBackUp, wLoadModeTag, SW_Version, sDownFileVersion)

                'User Antwortet mit "Yes" -> Kï¿½nnen Files Geladen werden
                If bNORROLIXDevelopment = True And chkAutoDownload.CheckState = CheckState.Checked Then
                    ' Auto-download is set only in a development build with the box checked; every
                    ' other case clears it.
                    bAutoDownload = True
                Else
                    ' Auto-download off.
                    bAutoDownload = False
                End If

                ' Runs while wGlobalReturnValue is still -1, so a development build stores the
                ' choice in the registry.
                SaveIniProgLoad()

                ' Hands the module type from the file to the next step.
                eNextNORROLIXCanModuleType = sDownFileHwVersion.eNORROLIXCanModule
                ' Closes with wGlobalReturnValue at -1, which tells the caller to download.
                Close()
            Else
                'User Antwortet mit "No" -> Stopp den Download
                wGlobalReturnValue = 0
                ' Declined: the return value is reset and the form stays open for another choice.
                Me.BringToFront()
            End If
        Else
            'In case of Message or Download Error, restore the directory setting and overwrite the new director with old
            'In der Windows Registry stehen beiden Keys, NORROLIX_800 und NORROLIX_850 zur Verfï¿½gung
            'Bei einem Download fehler merkt sich die Anwendung immer den zuletzt section/entry, voraussetzung ist aber, das vor dem Download eine valide Directory Einstellung als Vorgabewert geholt wurde
            'Der Default Wert ist somit am ersten Start mit 800 oder 850 bestimmt, alle nachfolgenden starts merkt sich die Anwendung das Directory
            'Beim soeben stattgefundenen Programm laden  fehlgeschlagen, legt die Anwendung als Default Wert einen Path auf "LoadProjektFileName", der 850er Eintrag ist somit obsolet
            'Loesung: Merke Dir die Directory das beim "Get LastPath" steht, bei Download fehler restore das merke

            RestoreFolderAndFileName(2 + wProgramLoadMode, sFileDlg(2 + wProgramLoadMode).sPath, sFileDlg(2 + wProgramLoadMode).sFileName)
        End If

    End Sub

    ''' <summary>
    ''' Called from outside on connection events. Going online or offline re-evaluates the buttons;
    ''' a version change closes the form as a cancel. Other statuses are ignored.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        ' React only to the three status values below.
        Select Case eStatus
            Case eCommStatus.eChangeToOnline
                ' Going online may enable OK.
                CheckButtons()

            Case eCommStatus.eChangeToOffline
                ' Going offline disables OK.
                CheckButtons()

            Case eCommStatus.eVersionChange
                ' Same result values as cmdCancel.
                sWaiting.wReturnValue = -1
                wGlobalReturnValue = 0
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the font and all captions; the title uses wProgramLoadMode, so Load sets the mode
    ''' first.
    ''' </summary>
    Public Sub SetLanguageText()

        ' Applies the form font.
        SetFormFont(Me, "")

        ' Title chosen by mode and platform, as in the browse dialog.
        If (wProgramLoadMode = 0) Then
            Me.Text = sLanguage(35)
        ElseIf (sProperties.eHwPlatform = ePlatformTypes.eXIOS And wProgramLoadMode = 2) Then
            Me.Text = sLanguage(1506) 'Load AppPorject henutzt aufgelï¿½ste Resource
        Else
            Me.Text = sLanguage(36)
        End If
        ' Captions for the buttons, the frame and the code label.
        cmdBrowse.Text = sLanguage(162)
        cmdCancel.Text = sLanguage(53)
        cmdGetCode.Text = sLanguage(163)
        cmdOk.Text = sLanguage(51)
        fraProgLoad.Text = sLanguage(164)
        lblProgCode.Text = sLanguage(165)
    End Sub

    Private Sub txtCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode.Enter

        ' BeginInvoke delays the select-all until the focus change has finished.
        BeginInvoke(New Action(Sub() AS_module.SelectAllText(txtCode)))
    End Sub

    ''' <summary>
    ''' Enter commits the typed code: numeric text within Integer range replaces lDownloadCode, and
    ''' the box is rewritten. Example: typing "abc" over "1234" shows "1234" again.
    ''' </summary>
    Private Sub txtCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        ' Works on the character code so Enter can be cleared to 0.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Only Enter is acted on; other keys pass through unchanged.
        If KeyAscii = 13 Then
            ' Clears the key so Enter is swallowed below.
            KeyAscii = 0
            ' Non-numeric text keeps the previous code.
            If IsNumeric(txtCode.Text) Then
                Try
                    ' CInt can overflow on large numbers.
                    lDownloadCode = CInt(txtCode.Text)
                Catch ex As OverflowException
                    ' Values outside the integer range keep the previous code.
                End Try
            End If
            ' The box always shows the code actually held.
            txtCode.Text = CStr(lDownloadCode)

            ' After committing, focus moves to OK only if it can be used.
            If cmdOk.Enabled Then
                ' Focus to OK.
                cmdOk.Focus()
            End If
        End If

        ' Enter becomes Chr(0) and is marked handled, so the text box gets no Enter key.
        eventArgs.KeyChar = Chr(KeyAscii)
        ' Only the cleared Enter is marked handled.
        If KeyAscii = 0 Then
            ' Stops default processing of the swallowed key.
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box runs the Enter path, so a typed code is committed on focus loss too.
    ''' </summary>
    Private Sub txtCode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode.Leave
        ' A fake Enter key press.
        txtCode_KeyPress(txtCode, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
    End Sub

    ''' <summary>
    ''' Delete then insert keyed by file name and path. Adding a file again replaces its row with
    ''' the new version data instead of duplicating it.
    ''' </summary>
    Private Sub AddDwnToDB(sFile As String, wLoadMode As Integer, ByRef sDownFileSoftware As SW_VersionStruct, ByRef sDownFileVersion As VersionStruct)

        ' Database errors are only reported.
        Try

            Dim sDataPath As String = Nothing
            Dim sFileName As String = Nothing

            ' Path and name are stored in separate columns.
            sDataPath = GetPath(sFile)
            sFileName = GetFilename(sFile)

            ' The command is disposed when the block ends.
            Using cmd As SQLite.SQLiteCommand = sVersionsDBConn.CreateCommand

                ' Removes any earlier row for the same file.
                cmd.CommandText = "DELETE FROM FirmWare WHERE FileName=@FileName AND FilePath=@FilePath"
                cmd.Parameters.AddWithValue("@FileName", sFileName)
                cmd.Parameters.AddWithValue("@FilePath", sDataPath)
                cmd.ExecuteNonQuery()
                ' The command is reused, so the delete parameters are cleared before the insert
                ' adds its own.
                cmd.Parameters.Clear()

                ' New row with the version data of this file.
                cmd.CommandText = "INSERT INTO FirmWare(FileName,FilePath,Customer,Variant,ChangeIndex,Hardware,HardWareVersion,ProgramLoadMode) VALUES (@FileName,@FilePath,@Customer,@Variant,@ChangeIndex,@Hardware,@HardWareVersion,@ProgramLoadMode);"

                ' Parameters for the insert.
                cmd.Parameters.AddWithValue("@FileName", sFileName)
                cmd.Parameters.AddWithValue("@FilePath", sDataPath)
                cmd.Parameters.AddWithValue("@Customer", sDownFileSoftware.lCustomer)
                cmd.Parameters.AddWithValue("@Variant", sDownFileSoftware.lVariant)
                cmd.Parameters.AddWithValue("@ChangeIndex", sDownFileSoftware.lChangeIndex)
                cmd.Parameters.AddWithValue("@Hardware", sDownFileVersion.lHardware)
                cmd.Parameters.AddWithValue("@HardWareVersion", sDownFileVersion.lHardwareTyp)
                cmd.Parameters.AddWithValue("@ProgramLoadMode", wLoadMode)

                ' Inserts the row.
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Errors are shown and swallowed, so callers continue as if the row were written.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Persists the auto-download flag only in a development build after a confirmed check;
    ''' otherwise the flag is forced off.
    ''' </summary>
    Private Sub SaveIniProgLoad()

        If bNORROLIXDevelopment And wGlobalReturnValue = -1 Then
            ' Registry key "Download"/"AutoDownload".
            SetRegistry("Download", "AutoDownload", bAutoDownload)
        Else
            ' Outside that case the flag is always cleared.
            bAutoDownload = False
        End If
    End Sub

	''' <summary>
	''' OK needs at least one file, an online or handprogrammer connection and, on a Moxa bus, the
	''' governor's download flag. GetCode needs only a file.
	''' </summary>
	Private Sub CheckButtons()
		'Set Buttons according to document availability

        If wDwnFileCount > 0 Then

            ' Without a connection OK stays disabled.
            If (bOnline Or bHandprogrammerComm) Then
                ' Only the Moxa bus needs the governor's permission.
                If wDefComm <> eBusTypes.eMoxa Then
                    cmdOk.Enabled = True
                ElseIf sGovernor.bNORROLIXCanDownloadPossible Then
                    cmdOk.Enabled = True
                Else
                    ' Moxa bus without permission.
                    cmdOk.Enabled = False
                End If
            Else
                ' No connection.
                cmdOk.Enabled = False
            End If

            ' Reading the code works offline.
            cmdGetCode.Enabled = True
        Else
            ' No files: both buttons off.
            cmdOk.Enabled = False
            cmdGetCode.Enabled = False
        End If

        ' The auto-download box appears only with OK enabled in a development build. When hidden
        ' it is unchecked, so cmdOk never reads a stale check.
        If cmdOk.Enabled And bNORROLIXDevelopment Then

            ' Show the box.
            chkAutoDownload.Visible = True
            ' Applies the remembered choice.
            If bAutoDownloadChecked Then
                chkAutoDownload.CheckState = CheckState.Checked
            Else
                chkAutoDownload.CheckState = CheckState.Unchecked
            End If
        Else
			' Hidden and unchecked.
			chkAutoDownload.Visible = False
			chkAutoDownload.CheckState = CheckState.Unchecked
		End If
    End Sub

    'beschrï¿½nken Tooltip auf Tasten die abgeschnitten werden, vollstï¿½ndige Pfad meldungen
    Private Sub cmbProgFile_TooltipShowing(sender As Object, e As TooltipShowingEventArgs) Handles cmbProgFile.TooltipShowing
        ' Items shortened by PathShorten contain "..."; only those show a tooltip with the full
        ' path at the same index in sDownloadFile.
        If cmbProgFile.Items(e.Index).ToString().Contains("...") Then
            ' Full path from the parallel array.
            e.Text = sDownloadFile(e.Index)
            ' A gradient value of 0 for the tooltip background.
            e.Tooltip.BackgroundGradient = 0

            ' The tooltip sits just below the item.
            e.X = e.Bounds.Left
            e.Y = e.Bounds.Bottom
        Else
            ' Unshortened items show no tooltip.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Releases the versions database connection when the form closes.
    ''' </summary>
    Private Sub frmProgLoad_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The check keeps a second close from acting on Nothing.
        If sVersionsDBConn IsNot Nothing Then
            ' Closes the connection.
            sVersionsDBConn.Close()
            ' Cleared after closing.
            sVersionsDBConn = Nothing
        End If
    End Sub
End Class
