Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Chart3D
Imports C1.Win.C1Chart
Imports System.Management
Imports System.Security
Imports ScintillaNET
Imports System.Security.Cryptography
Imports System.Threading

Module MainModule

    Public bTestEnabled As Boolean

    Public Sub ArrangeWindows(ByVal Key As String)
        ' Any failing step is skipped and the rest still runs, for example when fewer than five
        ' forms are open or an frmLvwListe entry is missing.
        On Error Resume Next

        Select Case Key

            Case "MenuItemWinCascade" 'geht nur, wenn kein Fenster mdi-maximized ist!

                Dim lCount As Integer

                'maximized Windows kann cascade nicht!!! --> alle auf Normal
                For lCount = 1 To Application.OpenForms.Count() - 1
                    ' Cascade leaves maximized windows in place, so these are set back to Normal
                    ' first. The loop starts at 1, so OpenForms item 0 is never changed.
                    If Application.OpenForms.Item(lCount).WindowState = FormWindowState.Maximized Then
                        Application.OpenForms.Item(lCount).WindowState = FormWindowState.Normal
                    End If
                Next

                'listview futtern, weil diese sonst falsch bei .layoutMDI cascade angeordnet werden.
                'Grund: listview aktiviert --->  layoutmdi schiebt frmlvwliste[0] an den 2ten Platz
                'Reihenfolge in frmlvwliste: ist Reihenfolge in Cascaded
                frmLvwListe(3).Focus()
                ' The lists are focused from 3 down to 0. Their activation order decides the
                ' cascade order, and frmLvwListe(0) must be focused last.
                frmLvwListe(2).Focus()
                frmLvwListe(1).Focus()
                frmLvwListe(0).Focus()

                'die restlichen focussieren, damit auch diese in richtiger reihenfolge arrangiert werden
                'listviews werden nicht fokusiert
                If Application.OpenForms.Count > 4 Then
                    ' Runs from the last open form down to index 5 and skips minimized ones.
                    ' Indices below 5 are left to the list focusing above.
                    For lCount = Application.OpenForms.Count - 1 To 5 Step -1
                        ' overlapped windows can't be reduced
                        If Not Application.OpenForms.Item(lCount).WindowState = FormWindowState.Minimized Then
                            Application.OpenForms.Item(lCount).Focus()
                        End If
                    Next
                End If

                gfrmMain.LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)

            Case "MenuItemWinTile" 'geht nur, wenn keinin fenster mdi-maximized ist!

                Dim i As Integer

                For Each f In gfrmMain.MdiChildren
                    If Not (f.Name = "frmParametrizing" Or f.Name = "frmSevList") Then
                        If f.MinimizeBox = True Then
                            f.WindowState = FormWindowState.Minimized
                        End If
                    End If
                Next

                Dim iToAddToHeight As Integer = 0

                For Each f In gfrmMain.MdiChildren
                    If (f.WindowState = FormWindowState.Maximized) Then
                        f.WindowState = FormWindowState.Normal
                    End If

                    ' iToAddToHeight ends as the height of the tallest minimized child. It is kept
                    ' free below the tiled area for the minimized windows.
                    If (f.WindowState = FormWindowState.Minimized AndAlso CInt(f.Height) > iToAddToHeight) Then
                        iToAddToHeight = CInt(f.Height)
                    End If
                Next

                Dim lTopcoord As Integer = 0
                Dim lHeight As Integer
                Dim lLeftCoord As Integer
                Dim lWidth As Integer


                ' Example: client height 800, Panel1 60, menu 24, frame border 4 and minimized
                ' height 30 give lHeight 682.
                lHeight = gfrmMain.ClientRectangle.Height - gfrmMain.Panel1.Height - gfrmMain.mnuMain.Height - SystemInformation.FrameBorderSize.Height - iToAddToHeight

                If bInitMenuBar Then
                    lHeight -= gfrmMain.mbrMain.Height
                End If

                If bParametrizing Then

                    If gfrmParametrizing.WindowState = FormWindowState.Normal Then
                        ' The parametrizing window takes at most half the main width, and the rest
                        ' goes to the tiled windows. Example: main width 1600 caps it at 800. With
                        ' client right 1584 and border 4, lWidth becomes 780.
                        If gfrmParametrizing.Width > gfrmMain.Width * 0.5 Then
                            lWidth = gfrmMain.Width * 0.5
                        Else
                            lWidth = gfrmParametrizing.Width
                        End If

                        gfrmParametrizing.SetBounds(0, lTopcoord, lWidth, lHeight)
                        lLeftCoord = gfrmParametrizing.Width
                        lWidth = gfrmMain.ClientRectangle.Right - gfrmParametrizing.Width - SystemInformation.FrameBorderSize.Width

                    Else
                        lLeftCoord = 0
                        lWidth = gfrmMain.ClientRectangle.Right - SystemInformation.FrameBorderSize.Width
                    End If
                Else
                    lLeftCoord = 0
                    lWidth = gfrmMain.ClientRectangle.Right - SystemInformation.FrameBorderSize.Width
                End If

                Dim SevLists As Integer = 0
                For Each f In gfrmMain.MdiChildren
                    If f.Name = "frmSevList" Then
                        If f.WindowState <> FormWindowState.Minimized Then
                            SevLists += 1
                        End If
                    End If
                Next


                ' Only non-minimized frmSevList windows are counted. With 0 or more than 4 nothing
                ' is moved, and only the grid step below runs.
                Select Case SevLists
                    Case 1 'arrange all windows in a tile form
                        For Each f In gfrmMain.MdiChildren
                            If f.WindowState <> FormWindowState.Minimized Then
                                f.Left = lLeftCoord
                                f.Top = lTopcoord
                                f.Width = lWidth
                                f.Height = lHeight
                            End If
                        Next

                    Case 2 'all sevlists
                        Dim lCount As Integer
                        Dim Counter As Integer = 0
                        For lCount = 1 To 4
                            'Copy from "Case 4" example
                            If Application.OpenForms.Item(lCount).WindowState <> FormWindowState.Minimized Then
                                ' The first visible form goes to the left half and every later one
                                ' to the right half. lWidth / 2 is a Double and rounds half to
                                ' even when stored: 781 gives 390.
                                If Counter = 0 Then
                                    Counter = 1
                                    Application.OpenForms.Item(lCount).Left = lLeftCoord
                                Else
                                    Application.OpenForms.Item(lCount).Left = lLeftCoord + lWidth / 2
                                End If
                                Application.OpenForms.Item(lCount).Top = lTopcoord
                                Application.OpenForms.Item(lCount).Width = lWidth / 2
                                Application.OpenForms.Item(lCount).Height = lHeight
                            End If
                        Next

                    Case 3 ' all sevlists
                        ' 3.siz über 2 Zeilen anordnen
                        Dim lCount As Integer
                        Dim Counter As Integer = 0
                        Dim iFirstLine As Short
                        For lCount = 1 To 4
                            ' overlapped windows can't be reduced
                            If Not Application.OpenForms.Item(lCount).WindowState = FormWindowState.Minimized Then
                                ' The first visible form spans the full width of the top half. The
                                ' next goes bottom left (Counter = 1) and the one after it bottom
                                ' right.
                                If Counter = 0 Then
                                    Application.OpenForms.Item(lCount).Left = lLeftCoord
                                    Application.OpenForms.Item(lCount).Top = lTopcoord
                                    Application.OpenForms.Item(lCount).Width = lWidth
                                    Application.OpenForms.Item(lCount).Height = lHeight / 2
                                    iFirstLine = lCount
                                Else
                                    Application.OpenForms.Item(lCount).Top = Application.OpenForms.Item(iFirstLine).Top + Application.OpenForms.Item(iFirstLine).Height
                                    Application.OpenForms.Item(lCount).Width = lWidth / 2
                                    Application.OpenForms.Item(lCount).Height = lHeight / 2
                                    If Counter = 1 Then
                                        Application.OpenForms.Item(lCount).Left = lLeftCoord
                                    Else
                                        Application.OpenForms.Item(lCount).Left = lLeftCoord + lWidth / 2
                                    End If
                                End If
                                Counter += 1
                            End If
                        Next

                    Case 4
                        ' Sevlists anordnen
                        frmLvwListe(0).Left = lLeftCoord
                        ' Fixed 2 x 2 grid: 0 top left, 1 bottom left, 2 top right, 3 bottom
                        ' right.
                        frmLvwListe(0).Top = lTopcoord
                        frmLvwListe(0).Width = lWidth / 2
                        frmLvwListe(0).Height = lHeight / 2

                        frmLvwListe(1).Left = lLeftCoord
                        frmLvwListe(1).Top = frmLvwListe(0).Top + frmLvwListe(0).Height
                        frmLvwListe(1).Width = lWidth / 2
                        ' The bottom height is what remains below the top window, so odd heights
                        ' are not lost. Example: lHeight 601 gives 300 on top and 301 below.
                        frmLvwListe(1).Height = lHeight - frmLvwListe(1).Top

                        ' andere Fenster anordnen
                        frmLvwListe(2).Left = lLeftCoord + lWidth / 2
                        frmLvwListe(2).Top = lTopcoord
                        frmLvwListe(2).Width = lWidth / 2
                        frmLvwListe(2).Height = lHeight / 2

                        frmLvwListe(3).Left = lLeftCoord + lWidth / 2
                        frmLvwListe(3).Top = frmLvwListe(2).Top + frmLvwListe(2).Height
                        frmLvwListe(3).Width = lWidth / 2
                        frmLvwListe(3).Height = lHeight - frmLvwListe(3).Top
                End Select

                ' sevlists e3 markieren !!! ... (extra Windows sollen bei Program auch geöffnet bleiben)
                For Each f In gfrmMain.MdiChildren
                    ' Runs after the layout for every count. Only FlexGrids placed directly on a
                    ' non-minimized frmSevList are passed on; grids nested in containers are not
                    ' reached.
                    If TypeOf f Is frmSevList Then
                        If Not f.WindowState = FormWindowState.Minimized Then

                            ' max is a Short, so this only works for up to 32767 controls.
                            Dim max As Short = f.Controls.Count - 1
                            For i = 0 To max
                                Dim ctl As Control
                                ctl = f.Controls.Item(i)

                                If TypeOf ctl Is C1FlexGrid Then
                                    Dim FG As C1FlexGrid = ctl
                                    RowsCountChange(FG, True, True, True)

                                End If

                            Next

                        End If
                    End If
                Next
        End Select
    End Sub

    Public Sub AutomaticKnockAdjust()
        ' everything that does automatic knock adjust

        gfrmAutoKnockAdjust = New frmAutoKnockAdjust
        ShowModalWindow(gfrmAutoKnockAdjust)

        ' The modal form sets wGlobalReturnValue: 0 done, 1 cancelled, 2 knock control switch
        ' error, and anything else a communication error. Only 0 opens the result window.
        If wGlobalReturnValue = 0 Then
            ' automatic knock adjust finished succesfully
            gfrmAutoKnockAdjustResult = New frmAutoKnockAdjustResult
            ShowModalWindow(gfrmAutoKnockAdjustResult)
        ElseIf wGlobalReturnValue = 1 Then
            ' automatic knock adjust cancelled
            Exit Sub
        ElseIf wGlobalReturnValue = 2 Then
            ' automatic knock adjust - error in communication (error in programming)
            ' Text:"An error occured while the knock control for this cylinder was switched on or off.
            ' This could have several reasons:
            ' -communication error
            ' -PC x-teilnehmer
            ' -etc.

            Dim sMsg As String
            sMsg = sLanguage(1770) & vbCrLf & vbCrLf & "  " & sLanguage(1771)
            sMsg = sMsg & vbCrLf & "    -" & sLanguage(1775)
            sMsg = sMsg & vbCrLf & "    -" & sLanguage(1774)
            sMsg = sMsg & vbCrLf & "    -" & sLanguage(1773)
            sMsg = sMsg & vbCrLf & "    -" & sLanguage(1772)
            NORROLIXMsgBox(sMsg, vbExclamation, sLanguage(1769), -1)
        Else ' if wGlobalReturnValue=3 -> and all other values
            ' something went wrong with communication
            NORROLIXMsgBox(sLanguage(622), vbExclamation, sLanguage(1769), -1)

        End If
    End Sub

    Public Sub SetDisplayLevel()

        ' Set before the modal window is shown, so frmSetLevelID reads it when it opens.
        fGlobalHandOver1 = 1

        ' connet the Level(Display) with the access Key
        ShowModalWindow(frmSetLevelID)

        ' a value other than 1 indicates an error
        If wGlobalReturnValue = 1 Then
            Cursor.Current = Cursors.WaitCursor

            ShowWaitingWindow(eWaitingRoutine.eSetDisplayLevel, sLanguage(533), sLanguage(73), eWaitingType.eMsgOnly, Nothing)

            Cursor.Current = Cursors.Default

            ' sWaiting.wReturnValue is filled by the routine run inside the waiting window.
            If sWaiting.wReturnValue = 0 Then
                MsgBox(sLanguage(495), vbExclamation, sLanguage(533))
            Else
                MsgBox(sLanguage(496), vbExclamation, sLanguage(533))
            End If
        End If

    End Sub

    Public Sub ClickTest()

        Dim Res As Integer
        Dim ErrorFlag As String
        ErrorFlag = ""


        If bClickTestCylMenu = True Then

            ' An open click test window is brought forward and never created twice. A minimized
            ' one is only restored.
            If bClickTestActiv = True Then
                If GetActivChildForm() <> eForms.frmClickTest Then
                    If gfrmClickTest.WindowState = FormWindowState.Minimized Then
                        gfrmClickTest.WindowState = FormWindowState.Normal
                    Else
                        gfrmClickTest.Focus()
                    End If
                End If

            Else
                gfrmClickTest = New frmClickTest
                gfrmClickTest.MdiParent = gfrmMain
                ShowForm(gfrmClickTest)
                ' The new window is closed again if it ended up disabled after ShowForm.
                If gfrmClickTest.Enabled = False Then
                    gfrmClickTest.Enabled = True   ' Mono closes no disabled form
                    gfrmClickTest.Close()
                End If
            End If


        Else
            ' toggle command value
            If bClickTestOn = True Then
                ' The command is toggled before it is sent. On failure it is forced to False
                ' below, whatever it was before.
                bClickTestOn = False
            Else
                bClickTestOn = True
            End If


            ' call communication routine
            Res = CommClickTest(bClickTestOn, 0, False, 0)

            ' a value other than zero indicates an error
            If Res <> 0 Then
                ' not evaluated
            Else
                ' if the communication was ok then toggle the icon,
                ' otherwise leave it as it was before the call
                If bClickTestOn Then
                    ' Success jumps to Ende, which skips the error text and the reset of
                    ' bClickTestOn.
                    ErrorFlag = sLanguage(225) ' click test started
                Else
                    ErrorFlag = sLanguage(226) ' click test stopped
                End If

                GoTo Ende
            End If

            ErrorFlag = sLanguage(260)
            bClickTestOn = False

Ende:
            ' SetMenu runs on success and on failure alike.
            If ErrorFlag <> "" Then
                NORROLIXMsgBox(ErrorFlag, vbExclamation, sLanguage(259), -1)
            End If

            ' the state of the dongle access mode (enable or disable controls)
            ' for this command could be changed
            SetMenu()

        End If
    End Sub

    Public Sub ClearWorkingData()
        ' clear the working data
        ' erases this data from the control unit (on all working data sockets)
        Dim Res As Integer
        Dim ErrorFlag As String
        ErrorFlag = ""

        ' confirm
        If vbYes = NORROLIXMsgBox(sLanguage(668), MsgBoxStyle.YesNo + MsgBoxStyle.Question, sLanguage(110), -1) Then
            ' Hardware type 9000 uses the newer clear command, and all other types use the erase
            ' command.
            If sVersion.lHardwareTyp = 9000 Then
                ' new type of command
                Res = CommClearWorkingData()
            Else
                Res = CommEraseWorkingData()
            End If
            ' a value other than zero indicates an error
            Select Case Res
                Case 0
                    ErrorFlag = sLanguage(106) ' clear working data ok
                Case 1
                    ErrorFlag = sLanguage(107) ' clear working data however key in service requested
                    If sVersion.lHardwareTyp = 9000 Then
                        ' now message that there is just this value and no key value
                        ErrorFlag = ErrorFlag & vbCr & sLanguage(108) ' clear working data however key in service requested
                    End If
                Case 11
                    ' Result 11 is a lock time. The number 60 is inserted into the text in place
                    ' of "xxx".
                    ErrorFlag = Replace(sLanguage(814), "xxx", "60") ' Sperrzeit,...
                Case Else
                    ErrorFlag = sLanguage(107) ' clear working data not ok
            End Select
            NORROLIXMsgBox(ErrorFlag, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(110), -1)
        End If


    End Sub

    Public Sub GlobalKeyHandler(ByVal e As System.Windows.Forms.KeyEventArgs, ByRef oForm As Form)

        Select Case e.KeyCode
            Case Keys.F1
                ' F1 returns at once, so the copy shortcuts below are not checked for it.
                Return
            Case Keys.F2  'Parameter
                If bVersionInit Then
                    If e.Control = True Then
                        gfrmMain.txtParaName.Focus()
                    Else
                        If e.Shift And gfrmMain.txtParaValue.Enabled Then
                            gfrmMain.txtParaValue.Focus()
                        Else
                            If gfrmMain.txtParaNummer.Enabled Then
                                gfrmMain.txtParaNummer.Focus()
                            End If
                        End If
                    End If
                    e.Handled = True
                End If

            Case Keys.F3  'Parametrierfenster
                If e.Control = True Then
                    If bNORROLIXDevelopment Or bWelvaliaDevelopment Then
                        Call SetExceedParamsToMask()
                    End If
                End If

            Case Keys.F8

            Case Keys.F9
                If (System.Windows.Forms.Form.ActiveForm Is gfrmEcuTest) = False Then
                    If bGrafikTActive And GetActivChildForm() = eForms.frmGraphT Then
                        gfrmGraphT.cmdClear.PerformClick()
                    Else
                        If bGrafikXActive And GetActivChildForm() = eForms.frmGraphX Then
                            gfrmGraphX.cmdClear.PerformClick()
                        End If
                    End If
                End If

            Case Keys.Q ' Sprache umschalten

                If e.Control = True And e.Alt = False Then
                    If wLanguageIndex = 4 Then
                        ' Cycles the language index 0 to 4, then back to 0 (4 becomes 0).
                        wLanguageIndex = 0
                    Else
                        wLanguageIndex = wLanguageIndex + 1
                    End If

                    ' The font charset must match the new language before SetLanguage redraws the
                    ' texts.
                    sFont.cCharset = GetFontScript(wLanguageIndex)
                    sDesktopFont.cCharset = sFont.cCharset

                    SetLanguage(wLanguageIndex, True, True)
                End If

            Case Keys.P ' Popup Parameter-Level-Mark

                If e.Control = True Then
                    If bVersionInit = True And (bNORROLIXDevelopment Or bNORROLIXEmployee Or GetMaxLevel(wDongleAccessMode) >= eAccessMode.eLPK) Then
                        Call OpenFormsStatusChange(eCommStatus.eLeaveBitParameterForm, 0, 0)
                        ' open for change
                        SetLanguage(wLanguageIndex, False, Not bBitParamsInClearText)
                        ' Sent to the main window after the language texts are reset.
                        SendMessage(gfrmMain.Handle.ToInt32, WM_PAINT, 0, 0)
                    End If
                End If

            Case Keys.G

                If e.Control = True Then

                    If bTestEnabled Then
                        bTestEnabled = False
                    Else
                        bTestEnabled = True
                    End If


                End If

        End Select

        ' Parameter kopieren
        If bVersionInit = True And e.KeyCode = Keys.C And e.Control = True Then
            ' Uses the order of eForms: every form between frmParameterTab and frmParametrizing
            ' counts as a parameter window. Shift+Ctrl+C passes True as the first argument.
            If GetActivChildForm() >= eForms.frmParameterTab And GetActivChildForm() <= eForms.frmParametrizing Then
                If e.Shift Then
                    CopyParamsToClipboard(True, False)
                Else
                    CopyParamsToClipboard(False, False)
                End If
            End If
        End If


        ' Parameter mit Metadaten kopieren
        If bNORROLIXDevelopment Then
            If bVersionInit = True And e.KeyCode = Keys.M And e.Control = True And e.Shift = True Then
                CopyParamsToClipboard(True, True)
            End If
        End If


        If bNORROLIXDevelopment Then
            ' Copying of the current system directory as a zip file (including PP file, as FenneVik can read it via Drag and Drop)
            If e.KeyCode = Keys.W And e.Control = True And e.Shift = True And e.Alt = False Then
                CopySystemsToClipboard()
            End If
        End If


        If bNORROLIXDevelopment = True Or bNORROLIXEmployee = True Or bWelvaliaDevelopment = True Then
            If bVersionInit = True And e.Control = True Then
                Select Case e.KeyCode
                    Case Keys.J ' copy selected Table
                        CopyTableToClipboard()
                    Case Keys.D1 ' copy selected Definitions
                        CopyDefinitionToClipboard(1)
                    Case Keys.D2 ' copy selected Definitions
                        CopyDefinitionToClipboard(2)
                    Case Keys.D3 ' copy selected Definitions
                        CopyDefinitionToClipboard(3)
                    Case Keys.D4 ' copy selected Definitions
                        CopyDefinitionToClipboard(4)
                    Case Keys.D5 ' copy selected Definitions
                        CopyDefinitionToClipboard(5)
                    Case Keys.B
                        CopyFilesToClipboard()
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copy all Normal and Bitparameters to clipboard as NORROLIX/HZC files, so that it can be readed with Drag and Drop into FenneVik
    ''' </summary>
    Public Sub CopyFilesToClipboard()

        Dim SaveData As New DataObject
        Dim dataArray As New ArrayList
        Dim result As Boolean = False

        If File.Exists(sOpenConfigFile) Then
            ' add parameter file name
            dataArray.Add(sOpenConfigFile)
        End If

        If File.Exists(sCurrentPPFile) Then
            dataArray.Add(sCurrentPPFile)
        End If


        ' At this point sTempNorrolixFile still holds the .hzc path from the previous call, so
        ' that is the file deleted here.
        If File.Exists(sTempNorrolixFile) Then
            File.Delete(sTempNorrolixFile)
        End If

        Dim bCreateValidationFile As Boolean = True

        ' CleanFilename replaces characters in the system and version names with "_". The file
        ' goes to the user temp folder.
        sTempNorrolixFile = System.IO.Path.GetTempPath() & CleanFilename("DataSet_" & sProperties.sSystemName & "_" & sProperties.sSoftwareVersionName & ".norrolix", "_")
        ' Copy NORROLIX file to HZC, so it can be read with FenneVik
        result = SaveParamsInFile(sTempNorrolixFile, False, eSaveModes.eSaveAll, True)


        ' A file is offered only if the save returned True and the file exists. A failed save
        ' drops it from the list and raises no error.
        If (File.Exists(sTempNorrolixFile) And result = True) Then
            dataArray.Add(sTempNorrolixFile)
        End If

        sTempNorrolixFile = System.IO.Path.GetTempPath() & CleanFilename("DataSet_" & sProperties.sSystemName & "_" & sProperties.sSoftwareVersionName & ".hzc", "_")
        ' Copy Bit file to HZC, so it can be read with FenneVik
        result = SaveParamsInFile(sTempNorrolixFile, True, eSaveModes.eSaveAll, True)
        If (File.Exists(sTempNorrolixFile) And result = True) Then
            dataArray.Add(sTempNorrolixFile)
        End If


        ' FileDrop passes only paths, so the files must still exist when pasted. The list may be
        ' empty.
        SaveData.SetData(DataFormats.FileDrop, True, CType(dataArray.ToArray(GetType(String)), String()))

        Clipboard.Clear()
        ' True keeps the data on the clipboard after the application exits.
        Clipboard.SetDataObject(SaveData, True)


    End Sub

    Public Sub GlobalErrorHandler()

        Dim ErrorFlag As String

        ErrorFlag = ""

        ' create error message
        ErrorFlag = sLanguage(111) & ": " & Err.Number & vbCrLf '"Error No.:"
        ' Reads the current Err object, so it must be called before Err is cleared or reset.
        ErrorFlag = ErrorFlag & sLanguage(112) & ": " & Err.Description & vbCrLf '"Error Code:"

        ' Nothing is shown in command mode or when Err.Number is 0.
        If bInCommandMode = False And Err.Number <> 0 Then
            ' show only error messages when not NORROLIXDong.exe is running -> no input at the NORROLIXDong.exe possible
            NORROLIXMsgBox(ErrorFlag, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(7), -1)
        End If

    End Sub

    Public Sub InitPath()
        sApplicationPath = My.Application.Info.DirectoryPath

        ' ChDrive cannot take a UNC path or a path without a drive letter (Linux), so it only runs
        ' for paths with a drive letter.
        If Mid(sApplicationPath, 1, 2) = "\\" Or Mid(sApplicationPath, 2, 1) <> ":" Then

        Else
            ChDrive(sApplicationPath)
        End If

        ChDir(sApplicationPath)

        ' Reads DataPath from HKEY_LOCAL_MACHINE. If the value is absent, the application folder
        ' is used.
        sApplicationDataPathReadOnly = GetRegistryValue(HKEY_LOCAL_MACHINE, "Software\FenneVik 2000\Options", "DataPath", sApplicationPath)

        ' A data path that is the program folder under Program Files is not used for writing.
        ' Writing goes to CommonApplicationData\FenneVik, which all users can reach.
        If sApplicationDataPathReadOnly = sApplicationPath AndAlso sApplicationDataPathReadOnly.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), StringComparison.InvariantCultureIgnoreCase) Then
            ' Use CommonApplicationData instead of program path (ApplicationData is not accessible for other users than the one who has installed FenneVik)
            sApplicationDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\FenneVik"
        Else
            sApplicationDataPath = sApplicationDataPathReadOnly
        End If

        ' The read-only path falls back to the application folder if it does not exist.
        ' sApplicationDataPath was already set above and does not follow this fallback.
        If Not Directory.Exists(sApplicationDataPathReadOnly) Then ' This is the directory where DataStructure folder etc. is located
            sApplicationDataPathReadOnly = sApplicationPath
        End If

        ' What an install leaves in the data folder: the sub-folders the program writes into and
        ' the version files ("._pp", shipped beside the program) that Regler > Ohne Regler offers.
        For Each sFolder As String In {"\Data Sets", "\Record Sets", "\EDS", "\Dashboard", "\PLCEditor"}
            Directory.CreateDirectory(sApplicationDataPath & sFolder)
        Next
        For Each sFile As String In Directory.GetFiles(sApplicationPath, "*._pp")
            If File.GetLastWriteTime(sFile) > File.GetLastWriteTime(sApplicationDataPath & "\" & Path.GetFileName(sFile)) Then File.Copy(sFile, sApplicationDataPath & "\" & Path.GetFileName(sFile), True)
        Next

    End Sub

    Public Sub CheckCanDLL()
        Dim sInstalledVersion As String
        Dim sMinVersion As String

        Try
            ' Result: 0 found and recent enough, 1 not loadable, 2 older than 2.57.1.126.
            wCanErrCode = 0

            If IsDLLAvailable("CANAPI2.DLL") Then
                sInstalledVersion = GetFileVersion("CANAPI2.DLL")
                sMinVersion = "2.57.1.126"

                ' A native library without a version resource (the driver's .so under Mono) gives ""
                ' and is taken as it is.
                If sInstalledVersion <> "" AndAlso IsOlderVersion(sInstalledVersion, sMinVersion) Then
                    wCanErrCode = 2
                End If
            Else
                wCanErrCode = 1
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub CheckDongleDLL()
        Try
            ' Without the dongle driver the program stops. Interactive runs end at once, and
            ' command mode exits with eErrNoDrivers so the caller gets an exit code.
            If IsDLLAvailable("HLVDD.DLL") = False Then
                MsgBox(sLanguage(215).Replace("xxx", "FenneVik") + vbNewLine + vbNewLine + sLanguage(1101) + vbNewLine + vbNewLine + sLanguage(1103).Replace("xxx", "FenneVik"), MsgBoxStyle.Critical, "FenneVik")
                If bInCommandMode = False Then
                    End
                Else
                    ExitProcess(eCommandErrorCodes.eErrNoDrivers)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function IsDLLAvailable(ByRef DLLPath As String) As Boolean
        Dim hModule As Integer

        ' LoadLibrary returns 0 when the library cannot be loaded. The function value then stays
        ' at its default False.
        hModule = LoadLibrary(DLLPath)

        If hModule Then
            IsDLLAvailable = True
            ' The library is only loaded to probe for it, and the handle is released at once.
            FreeLibrary(hModule) ' just free the driver handle, not the dll itself
        End If

    End Function

    Public Function ResetAllTestMode() As Boolean
        Dim bRes As Boolean

        ' Every active output window is reset even after an earlier one fails. The result is False
        ' if any reset fails.
        bRes = True

        If bConfigDigOutputsActive = True Then
            ' Digital-Outputs
            If gfrmConfigDigOutputs.ResetTestMode() = False Then
                bRes = False
            End If
        End If

        If bAnalogOutConfigActive = True Then
            ' Analog-Outputs
            If frmDAConfig(0).ResetTestMode() = False Then
                bRes = False
            End If
        End If

        If bPWMOutConfigActive = True Then
            ' PWM-Outputs
            If frmDAConfig(1).ResetTestMode() = False Then
                bRes = False
            End If
        End If

        If bCommonOutputConfigActive = True Then
            ' Common-Outputs
            If gfrmConfigCommonOutputs.ResetTestMode() = False Then
                bRes = False
            End If
        End If

        ResetAllTestMode = bRes

    End Function

    Public Function SaveParameter(Optional ByVal bShowOK As Boolean = True) As Integer

        Dim Res As Integer
        Dim ErrorFlag As String
        ErrorFlag = ""


        If Not ResetAllTestMode() Then
            ' Leaves without saving. The function value stays 0, the same value a successful save
            ' returns.
            Exit Function
        End If

        ' The wait cursor covers only the save on the control unit.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' backup the parameter table 1 on the control unit
        Res = SavePara()

        Select Case Res
            Case 0  ' Programming finished o.k
                ErrorFlag = sLanguage(114)
            Case 2  ' The parameters were not set the rows belonging to the parameters were showing minimum and maximum values
                ErrorFlag = sLanguage(115)
            Case 3  ' Parameters were ignored during programming.
                ErrorFlag = sLanguage(116)
            Case 11  ' Sperrzeit ist noch nicht abgelaufen
                ErrorFlag = Replace(sLanguage(814), "xxx", "60")
            Case -1  ' It was not programmed all parameter.
                ErrorFlag = sLanguage(117)
            Case 12 ' programming only read only data
                ErrorFlag = sLanguage(118) & vbCrLf & sLanguage(866) ' There are no parameters to write !
            Case 16 ' programming only read only data
                ErrorFlag = sLanguage(118) & vbCrLf & sLanguage(1305)
            Case Else
                ErrorFlag = sLanguage(118)
        End Select

        ' From here, a message is hidden only for Res = 0 with auto download or bShowOK False.
        ' Every error result is always shown.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'z.B. Auto-Download or no OK-Message after Programming process
        If Not ((bAutoDownload Or Not bShowOK) And Res = 0) Then
            ' if the error flag is not empty a box will open

            ' text in ErrorFlag will be displayed.

            If Res = -1 Then
                ' prevent missing data in this config data (e.g. permanent engines)
                StopCommunication(True, False)
                ' For -1, communication is stopped before the plain MsgBox is shown.
                MsgBox(ErrorFlag, MsgBoxStyle.Exclamation, sLanguage(119))
            Else
                ' show ok-message
                NORROLIXMsgBox(ErrorFlag, vbExclamation, sLanguage(119), -1)
            End If
        End If

        SaveParameter = Res

    End Function

End Module
