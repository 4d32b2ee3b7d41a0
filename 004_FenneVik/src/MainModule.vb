' Starts the application, sets its global defaults and reports unhandled errors. Main registers
' the exception handlers before any form exists, decides from the arguments whether the run counts
' as command mode, checks components, creates gfrmMain and runs its message loop. The two handlers
' read the shared flags bNORROLIXDevelopment and sLanguage to choose between a full exception dump
' and a localized message. GlobalInit fills module-wide settings in a fixed order and ends by
' calling CheckParNamesTranslation, which sets the flags for the translated parameter-name
' database. The kCmdLine constants hold the numeric result codes handed to CloseApp.
Option Strict Off
Option Explicit On

Imports PLC
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32

Imports System.Text
Imports C1.Win.C1FlexGrid

Partial Module MainModule


    Public Event AfterResetControlUnit As EventHandler

    Public WithEvents MyUpdater As New UpdateCaller

    ' Nicht ausgewerteter Programmcode (DWORD)
    Public Const kCmdLine_OK As Short = 0
    ' Programmieren nach Flash mit anschl. Reset gescheitert
    Public Const kCmdLine_ErrDownload As Short = 2001
    ' Geräte-Flash löschen nach Reset gescheitert
    Public Const kCmdLine_ErrClearFlash As Short = 2002
    ' Programmieren des Geräte-Flash mit anschl. Reset gescheitert
    Public Const kCmdLine_ErrProgFlash As Short = 2003
    ' Treibersoftware startet nicht
    Public Const kCmdLine_ErrEngineRunning As Short = 2004
    ' Parameterdatei kann nicht geladen werden
    Public Const kCmdLine_ErrParamFile As Short = 2005
    ' Sprachpaket nicht vorhanden
    Public Const kCmdLine_ErrNoLanguage As Short = 2006

    Public Const kCmdLine_ErrNoPort As Short = 2009
    ' Kommunikation nicht möglich
    Public Const kCmdLine_ErrNoComm As Short = 2010
    ' Senden der Parameterliste 1 (Grundmeldung, Kundendaten, ...) kann nicht erfolgen
    Public Const kCmdLine_ErrSendList1 As Short = 2011
    ' Senden der Parameterliste 3 kann nicht erfolgen
    Public Const kCmdLine_ErrSendList3 As Short = 2013
    ' Senden der Parameterliste 4 kann nicht erfolgen
    Public Const kCmdLine_ErrSendList4 As Short = 2014
    ' Speichern der Parameter kann nicht erfolgen
    Public Const kCmdLine_ErrParamStore As Short = 2016
    ''' <summary>
    ''' The codes from here to 2031 cover rejected command-line values, missing files, a missing
    ''' dongle and failures after a download; 3000 and 3001 form a separate range for EcuTest runs.
    ''' </summary>
    Public Const kCmdLine_ErrWrongPort As Short = 2020
    Public Const kCmdLine_ErrWrongBaud As Short = 2021
    Public Const kCmdLine_ErrWrongChecksumFormat As Short = 2023
    Public Const kCmdLine_ErrDownloadFile As Short = 2024
    Public Const kCmdLine_ErrNoParamFile As Short = 2025
    Public Const kCmdLine_ErrWrongDownloadCode As Short = 2026
    Public Const kCmdLine_ErrNoDongle As Short = 2027
    Public Const kCmdLine_ErrFenneVik As Short = 2028
    Public Const kCmdLine_ErrNoCommAfterDownload As Short = 2029
    Public Const kCmdLine_ErrUnknown As Short = 2030
    Public Const kCmdLine_ErrWrongCoreSoftware As Short = 2031

    Public Const kCmdLine_ErrEcuTestFileNotFound As Short = 3000
    Public Const kCmdLine_ErrEcuTestDLLNotFound As Short = 3001

    Private Const kDownCodeSize As Short = 100

    Public OldWindowProcFrmMain As Integer

    'Ermöglicht eine einfache Unterscheidung, ob wir im Testmodus sind

    'flag um Neustart der Applikation auszulösen
    Public bRestart As Boolean = False

    ''' <summary>
    ''' Receives exceptions raised through AppDomain.UnhandledException. When the runtime reports
    ''' the exception as terminating, it saves state and ends the process itself; otherwise it only
    ''' shows a message and returns.
    ''' </summary>
    Public Sub MyUnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim ex As Exception = DirectCast(e.ExceptionObject, Exception)

        If e.IsTerminating Then
            Dim sText As String
            ' Development builds show the full exception text; other builds show localized texts
            ' where "yyy" is replaced by the program name and "xxx" by two line breaks.
            If bNORROLIXDevelopment Then
                MsgBox("A fatal error has occurred. This program will be closed." & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "FenneVik")
            Else
                sText = Replace(sLanguage(1946), "yyy", "FenneVik")
                MsgBox(sLanguage(1947) & " " & Replace(sText, "xxx", vbCrLf & vbCrLf), MsgBoxStyle.Critical, "FenneVik")
            End If

            ' The shutdown order matters: pending online parameter changes are checked unless a
            ' reference or work page is active, the parametrizing flag is copied so SaveIniFile
            ' stores it, and only then is the dongle logged out and the process ended with
            ' Environment.Exit.
            If Not bRefOrWorkPage Then CheckParamsOnlineChanged(False)
            bParametrizingWindow = bParametrizing
            SaveIniFile()
            DongleLogOut()
            Environment.Exit(0)
        Else
            ' A non-terminating exception only shows a message, so the program keeps running after
            ' it.
            If bNORROLIXDevelopment Then
                MsgBox("A fatal error has occurred. Close program and re-run" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "FenneVik")
            Else
                Dim sText As String = Replace(sLanguage(1949), "yyy", "FenneVik")
                MsgBox(sLanguage(1947) & " " & Replace(sText, "xxx", vbCrLf & vbCrLf), MsgBoxStyle.Critical, "FenneVik")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called for exceptions on the UI thread, because Main sets
    ''' UnhandledExceptionMode.CatchException. The handler only shows a message, so the message loop
    ''' continues after it returns.
    ''' </summary>
    Public Sub MyThreadExceptionHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        If bNORROLIXDevelopment Then
            Dim ex As Exception = e.Exception
            MsgBox("An unhandled exception occurred. Close program and re-run." & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "FenneVik")
        Else
            Dim sText As String = Replace(sLanguage(1949), "yyy", "FenneVik")
            MsgBox(sLanguage(1948) & vbCrLf & vbCrLf & Replace(sText, "xxx", vbCrLf & vbCrLf), MsgBoxStyle.Critical, "FenneVik")
        End If
    End Sub

    ''' <summary>
    ''' Windows Forms and OLE components need a single-threaded apartment, so the entry point
    ''' carries STAThread.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Dim frm As Form
        Dim sParamFile As String = ""
        Dim sDownloadFile As String = ""
        Dim i As Integer
        Dim nResult As Short
        Dim lValue As Integer
        Dim sSwitch As String = ""

        Try
            ' Both handlers and the exception mode are set before any control is created, because
            ' SetUnhandledExceptionMode cannot be changed once a control exists. CatchException
            ' sends UI-thread exceptions to the ThreadException handler; exceptions on other
            ' threads reach the AppDomain handler.
            AddHandler Application.ThreadException, AddressOf MyThreadExceptionHandler
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MyUnhandledExceptionHandler

            sSwitch = LCase(Trim(CStr(CommandSwitch("m", False))))
            ' And binds tighter than Or, so the run is interactive when there are no arguments or
            ' when the only argument is the "m" switch. Example: just "/m" gives a count of 1 with
            ' a non-empty sSwitch, so bInCommandMode is False.
            If CommandArgumentsCount = 0 Or CommandArgumentsCount = 1 And sSwitch <> "" Then
                bInCommandMode = False
            Else
                bInCommandMode = True
            End If

            ' Components are checked before gfrmMain is built.
            CheckComponents()

            ' gfrmMain is the global main-form reference used by the rest of the program; its Name
            ' is set explicitly to "frmMain".
            gfrmMain = New frmMain()
            gfrmMain.Name = "frmMain"

            ' These system-wide notifications are hooked only after the main form exists.
            AddHandler SystemEvents.TimeChanged, AddressOf SystemTimeChanged
            AddHandler SystemEvents.UserPreferenceChanged, AddressOf SystemPreferenceChanged
            AddHandler SystemEvents.InstalledFontsChanged, AddressOf InstalledFontsChanged

            If Not bInCommandMode Or True Then
                ' Application.Run starts the message loop and returns only when gfrmMain closes,
                ' after which Main leaves.
                Application.Run(gfrmMain)
                Exit Sub
            End If

            gfrmMain.WindowState = FormWindowState.Minimized
            gfrmMain.ShowInTaskbar = False
            gfrmMain.Show()
            gfrmMain.Visible = False

            For Each frm In Application.OpenForms
                frm.WindowState = FormWindowState.Minimized
                frm.Visible = False
            Next

            'Baudrate
            sSwitch = CStr(CommandSwitch("b", False))
            If sSwitch <> "" Then
                lValue = CInt(TextToDouble(sSwitch))
                For i = 0 To UBound(lBaudField, 1)
                    If lBaudField(i) <> 0 And lValue = lBaudField(i) Then
                        wSerialBaudRate = CShort(i)
                        Exit For
                    End If
                Next
                If i > UBound(lBaudField, 1) Then CloseApp(kCmdLine_ErrWrongBaud)
            End If

            'Schnittstelle
            sSwitch = CStr(CommandSwitch("s", False))
            If sSwitch <> "" Then
                lValue = CInt(TextToDouble(sSwitch))
                If lValue >= 1 And lValue <= 255 Then
                    wPortNumber = CShort(lValue)
                Else
                    CloseApp(kCmdLine_ErrWrongPort)
                End If
            End If

            'EcuTest
            sSwitch = CStr(CommandSwitch("t", True))
            If bNORROLIXDevelopment And sSwitch <> "" Then
                If File.Exists(My.Application.Info.DirectoryPath & "\ScintillaNET.dll") And File.Exists(My.Application.Info.DirectoryPath & "\muparser.dll") Then
                    bEcuTestConsole = CommandSwitchExist("u")
                    If Not RunEcuTest(sSwitch) Then
                        CloseApp(kCmdLine_ErrEcuTestFileNotFound)
                    End If
                Else
                    CloseApp(kCmdLine_ErrEcuTestDLLNotFound)
                End If
            Else
                'Download-Datei
                sDownloadFile = CStr(CommandSwitch("d", True))
                If sDownloadFile <> "" Then
                    If Mid(sDownloadFile, 1, 1) <> "\" And Mid(sDownloadFile, 2, 1) <> ":" Then sDownloadFile = My.Application.Info.DirectoryPath & "\" & sDownloadFile
                    If File.Exists(sDownloadFile) Then
                        sSwitch = CStr(CommandSwitch("c", False))
                        If Not (sSwitch = "" And GetMaxLevel(wDongleAccessMode) = 7) Then
                            lValue = CInt(TextToDouble(sSwitch))
                            If lValue < 0 Or lValue > 65535 Then
                                CloseApp(kCmdLine_ErrWrongChecksumFormat)
                            Else
                                If lValue <> GetCodeFromFile(sDownloadFile) Then CloseApp(kCmdLine_ErrWrongDownloadCode)
                            End If
                        End If
                    Else
                        CloseApp(kCmdLine_ErrDownloadFile)
                    End If
                    sFileDlg(2).sPath = GetPath(sDownloadFile)
                    sFileDlg(2).sFileName = GetFilename(sDownloadFile)
                End If

                'Parameterdatei
                sParamFile = CStr(CommandSwitch("p", True))
                If sParamFile <> "" Then
                    If Mid(sParamFile, 1, 1) <> "\" And Mid(sParamFile, 2, 1) <> ":" Then sParamFile = My.Application.Info.DirectoryPath & "\" & sParamFile
                    If Not File.Exists(sParamFile) Then CloseApp(kCmdLine_ErrNoParamFile)
                    sFileDlg(0).sPath = GetPath(sParamFile)
                    sFileDlg(0).sFileName = GetFilename(sParamFile)
                End If

                nResult = CShort(CommInitCommunication())
                If nResult = 0 Then nResult = CShort(CommInitCommunication())

                If nResult = -1 Then
                    If sDownloadFile > "" Then
                        If CheckDownloadAcceptance(sDownloadFile, 0, False) Then CloseApp(kCmdLine_ErrWrongCoreSoftware)

                        nResult = CommProgrammToGovernor(0)
                        If nResult <> 0 Then
                            Select Case nResult
                                Case 2
                                    nResult = kCmdLine_ErrClearFlash
                                Case 3
                                    nResult = kCmdLine_ErrProgFlash
                                Case 4
                                    nResult = kCmdLine_ErrEngineRunning
                                Case Else
                                    nResult = kCmdLine_ErrDownload
                            End Select
                            CloseApp(nResult)
                        End If

                        nResult = CShort(CommInitCommunication())
                        If nResult = 0 Then
                            nResult = CShort(CommInitCommunication())
                            If nResult = 0 Then CloseApp(kCmdLine_ErrNoCommAfterDownload)
                        End If

                        nResult = CShort(CommSavePara())
                        If nResult <> 0 Then CloseApp(kCmdLine_ErrParamStore)
                    End If

                    If sParamFile > "" Then
                        If InStr(LCase(sParamFile), ".hzc") <> 0 Then
                            nResult = CShort(LoadParamsInBackground(7, True))
                        Else
                            nResult = CShort(LoadParamsInBackground(GetMaxLevel(wDongleAccessMode), True))
                        End If
                        If nResult = 0 Then CloseApp(kCmdLine_ErrSendList1)

                        nResult = CShort(CommSavePara())
                        If nResult <> 0 Then CloseApp(kCmdLine_ErrParamStore)
                    End If

                    StopCommunication(True, False)
                    CloseApp(kCmdLine_OK)
                Else
                    CloseApp(kCmdLine_ErrNoComm)
                End If
            End If

        Catch ex As Exception
            ' Any exception that escapes Main is shown as raw text and mapped to
            ' kCmdLine_ErrUnknown through CloseApp.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            CloseApp(kCmdLine_ErrUnknown)
        End Try
    End Sub

    'Globale Initialisation
    Public Sub GlobalInit()
        'Die nachfolgenden Zeilen müssen in der richtigen Reihenfolge ablaufen


        On Error GoTo GlobalInitErr

        'Flag ermitteln, ob App in IDE läuft oder aktiviertes Program
        If System.Diagnostics.Debugger.IsAttached Then
            ' The flag is False only while a debugger is attached. Windows hooks are enabled only
            ' in the non-debugged case below.
            bExeOrDevelopment = False
        Else
            bExeOrDevelopment = True
        End If

        If bExeOrDevelopment Then
            bWindowsHooksEnabled = True
        Else
            bWindowsHooksEnabled = False
        End If

        'Flag ermitteln, welche Zeichensätze verwendet werden.
        'DBCS-Zeichen haben Länge 2, ASCII-Zeichen nur die Länge 1, gilt für die die meisten Asiatischen Sprachen
        If (GetSystemMetrics(SM_DBCSENABLED) <> 0) Or (sFont.cCharset = GB2312_CHARSET) Then
            'Double-Byte-Character-Set (ideographic language as Chinese, Japanese...) or Chinese
            bDoubleOrSingleCharacter = True
        Else
            'Single-Byte-Character-Set
            bDoubleOrSingleCharacter = False
        End If

        ' The separator and the help and manual file names are fixed here before the remaining
        ' defaults.
        sSeparator = " ÷ "
        sHelpFile = GetHelpName
        sManualFile = GetManualName

        bTimeOut = False
        bParamSearchDir = True
        bVersionInit = False

        ' The longer global timeout is used only for remote UDP communication with wDefComm equal
        ' to 6; every other combination gets 1.
        If bUDPComm_Remote And wDefComm = 6 Then
            fGlobalTimeout = 5
        Else
            fGlobalTimeout = 1
        End If

        fCmdStartTimeout = 5

        ' The hand-programmer timeout and the ECU timeout both start at 2.
        Handprogrammer.fHPTimeout = 2
        fECUTimeout = 2

        bCommDebug = False

        bCommStartAfterReset = False

        sWaiting.bProgressBarResetInhibit = False
        bFenneVikFullAccess = True
        bRefOrWorkPage = False
        ' CSV import is allowed only for the development or employee flags.
        If bNORROLIXDevelopment Or bNORROLIXEmployee Then
            bCSVImportAllowed = True
        Else
            bCSVImportAllowed = False
        End If

        ' Parameter access is determined before the start level, and the checksum is cleared.
        GetParameterAccess(False)
        lChecksum = 0

        ' With a second dongle access available, the higher of the two maximum levels is used.
        ' Example: levels 3 and 5 give 5; equal levels take GetMaxLevel(0). Without a second
        ' access, only the current wDongleAccessMode counts.
        If bSecondDongleAccessAvailable Then
            'Jedes Level kann starten
            If GetMaxLevel(0) < GetMaxLevel(1) Then
                wAktLevel = GetMaxLevel(1)
            Else
                wAktLevel = GetMaxLevel(0)
            End If
        Else
            wAktLevel = GetMaxLevel(wDongleAccessMode)
        End If

        'Timer für Com-Schnittstelle initialisieren
        fComTimer = Timer() + 1000
        ' The COM init counter restarts at zero, and the COM timer is placed 1000 beyond the
        ' current Timer value.
        wComInitCount = 0
        'cCanClientEcuTest wird als Sperrflag benutzt, ob der Client-ID oder -Count verwendet werden soll
        cCanClientEcuTest = 255

        ' The gray-text system color is converted to an OLE color value and brightened by factor
        ' 0.85 for displaying measured parameters.
        lMeasParamColor = ChangeColorBrightness(ColorTranslator.ToOle(SystemColors.GrayText), 0.85)

        'Anzahl der Paramter im Parameterdefinitionsfile
        ReDim sParams(1)
        ' ReDim sParams(1) creates indices 0 and 1; both get new Parameter objects so neither slot
        ' is Nothing.
        sParams(0) = New Kommunikation.Parameter : sParams(1) = New Kommunikation.Parameter
        ' The unit's properties keep their four access types before any unit is read (the dashboard copies them offline).
        sProperties.Initialize()
        ' sHWIdent is initialized the same way, and sSet and sParamSet are cut back to a single
        ' element each.
        sHWIdent.Initialize()
        ReDim sSet(0)
        ReDim sParamSet(0)

        'Pfad-Definitionen
        sCustomerParamPath = sApplicationPath & "\Parameterizing"

        ' The path under the application folder is preferred with the spelling "Parameterizing",
        ' then "Parametrizing". If neither exists, the application-data folder is chosen without
        ' checking whether it exists.
        If FileIO.FileSystem.DirectoryExists(sCustomerParamPath) = False Then
            'lese neues directory
            If FileIO.FileSystem.DirectoryExists(sApplicationPath & "\Parametrizing") = True Then
                sCustomerParamPath = sApplicationPath & "\Parametrizing"
            Else
                sCustomerParamPath = sApplicationDataPath & "\Parameterizing"
            End If
        End If

        'Initialisierung
        'Haben wir eine CAN511 oder SpBus
        If wDefComm = 1 Or wDefComm = 5 Then
            ' Both branches write indices 0 to 9, so no value from an earlier call remains. In the
            ' bus branch, slots 4 to 9 hold -1 as filler.
            lBaudField(0) = 33594 '= 250 kBaud
            lBaudField(1) = 33082 '= 125 kBaud
            lBaudField(2) = 32826 '= 62,5 kBaud
            lBaudField(3) = 20    '= 2,5MBaud
            lBaudField(4) = -1
            lBaudField(5) = -1
            lBaudField(6) = -1
            lBaudField(7) = -1
            lBaudField(8) = -1
            lBaudField(9) = -1
        Else
            ' Serial communication uses plain baud rates in ascending order, so an index into
            ' lBaudField selects the rate.
            lBaudField(0) = 2400
            lBaudField(1) = 4800
            lBaudField(2) = 9600
            lBaudField(3) = 14400
            lBaudField(4) = 19200
            lBaudField(5) = 28800
            lBaudField(6) = 38400
            lBaudField(7) = 57600
            lBaudField(8) = 115200
            lBaudField(9) = 230400
        End If


        'Anzahl der Errors = Arraygröße
        ReDim Preserve sErrorList(0)


        ' Parameter-name translation is decided after the paths and tables above have been set.
        CheckParNamesTranslation()


        '-----------------------------------
        '    Name der Datenbank ermitteln   |
        '-----------------------------------
        'Eintrag in die Registry, damit die Arbeitsplatzinfo an den Setup weitergegeben werden kann

        Call SetRegistry("AppRestart", "DBFile", "")

        '-----------------------------------
        '    Lizenz Prüfung auschalten       |
        '-----------------------------------

        Dim strKey As String = "<LIGHTNINGCHART_DEPLOYMENT_KEY>"


        LightningChartLib.WinForms.Charting.LightningChart.SetDeploymentKey(strKey)

        ' Exit Sub keeps normal execution from falling into the error label.
        Exit Sub

GlobalInitErr:
        ' On Error GoTo sends any runtime error in GlobalInit here, so every step after the
        ' failing line is skipped.
        GlobalErrorHandler()
    End Sub

    ''' <summary>
    ''' Both flags are reset first, so every call re-evaluates them from wLanguageIndex and the
    ''' request flags instead of keeping an earlier result.
    ''' </summary>
    Public Sub CheckParNamesTranslation()

        bTranslateParNames = False
        bDBParNamesAvailable = False

        'Hier die Sprache für die Dateinamen bestimmen
        Select Case wLanguageIndex
            ' Only language index 4 has a name database; for every other language the path stays
            ' empty and no database is found.
            Case 4 'Chinesisch
                sDBParNames = My.Application.Info.DirectoryPath & "\ParameterNamesCN.mdb"
            Case Else
                sDBParNames = ""
        End Select

        ' bDBParNamesAvailable reflects only whether the file exists. The path is extended with
        ' the Jet OLEDB option and translation is switched on only if translation was also
        ' requested.
        If File.Exists(sDBParNames) Then
            bDBParNamesAvailable = True
            If bTranslationRequested Then
                sDBParNames = sDBParNames & ";" & "Jet OLEDB:Database Password=<DB_PASSWORD>"
                bTranslateParNames = True
            End If
        End If

        ' Editing parameter names needs three things together: editing requested, translation
        ' active, and one of the development, employee or representative flags.
        If (bEditParNamesRequested And bTranslateParNames) And (bNORROLIXDevelopment Or bNORROLIXEmployee Or bNORROLIXRepresentative) Then
            bEditParNames = True
        Else
            bEditParNames = False
        End If

    End Sub

End Module
