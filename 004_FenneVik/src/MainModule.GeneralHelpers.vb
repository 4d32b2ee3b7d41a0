Imports C1.Win.C1FlexGrid
Imports FenneVik.Definitionen
Imports FenneVik.Kommunikation
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports FenneVik.modConst

Partial Module MainModule

    ''' <summary>
    ''' Gets the software components.
    ''' </summary>
    ''' <param name="lSoftware">The l software.</param>
    ''' <param name="bExtendedSoftwareVersion">if set to <c>true</c> [b extended software version].</param>
    ''' <returns></returns>
    Public Function GetSoftwareComponents(ByRef lSoftware As Integer, ByVal bExtendedSoftwareVersion As Boolean) As SW_VersionStruct
        Dim sSoftwareComponents As SW_VersionStruct

        ' Extended layout: 12345 gives customer 1, variant 23, change index 45. Normal layout:
        ' 12345 gives customer 12, variant 3, change index 45. lSoftware is only read, even though
        ' it is passed ByRef.
        If bExtendedSoftwareVersion Then
            ' Um auch Bereiche ueber 9 anzuzeigen, Faktoren 10000, 100, 1 => Kunde.Variante Badge
            sSoftwareComponents.lCustomer = lSoftware \ 10000
            sSoftwareComponents.lVariant = ((lSoftware - sSoftwareComponents.lCustomer * 10000) \ 100)
            sSoftwareComponents.lChangeIndex = (lSoftware - sSoftwareComponents.lCustomer * 10000 - sSoftwareComponents.lVariant * 100)
        Else
            sSoftwareComponents.lCustomer = lSoftware \ 1000
            sSoftwareComponents.lVariant = ((lSoftware - sSoftwareComponents.lCustomer * 1000) \ 100)
            sSoftwareComponents.lChangeIndex = (lSoftware - sSoftwareComponents.lCustomer * 1000 - sSoftwareComponents.lVariant * 100)
        End If

        Return sSoftwareComponents
    End Function

    ''' <summary>
    ''' Kopiert alle registrierten Systeme in die Zwischenablage
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopySystemsToClipboard()
        Dim sSystemProperties As SystemPropertyStruct
        Dim sVersion As VersionStruct
        Dim oBuilder As StringBuilder

        sVersion = Nothing

        Try
            Cursor.Current = Cursors.WaitCursor

            oBuilder = New StringBuilder

            ' Every hardware type from 1 to 10000 is queried. Types whose name contains the text
            ' sLanguage(270) are left out of the list.
            sVersion.lHardwareTyp = 1
            Do
                ' Systemdaten einlesen
                sSystemProperties = GetSystemProperties(sVersion, True)
                If InStr(sSystemProperties.sSystemName, sLanguage(270)) = 0 Then
                    oBuilder.AppendLine(sVersion.lHardwareTyp.ToString & vbTab & sSystemProperties.sSystemName)
                End If
                sVersion.lHardwareTyp += 1
            Loop While sVersion.lHardwareTyp <= 10000

            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(oBuilder.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Gets the keyboard step.
    ''' </summary>
    ''' <param name="e">The e.</param>
    ''' <param name="bHexValue">if set to <c>true</c> [b hexadecimal value].</param>
    ''' <returns></returns>
    Public Function GetValueStep(e As KeyEventArgs, Optional bHexValue As Boolean = False) As Double
        Return GetValueStep(e.KeyCode, bHexValue, e.Shift, e.Control)
    End Function

    ''' <summary>
    ''' Gets the keyboard step.
    ''' </summary>
    ''' <param name="Key">The Event <see cref="Keys"/> .</param>
    ''' <param name="bHexValue">if set to <c>true</c> [b hexadecimal value].</param>
    ''' <param name="bShift">if set to <c>true</c> [b shift].</param>
    ''' <param name="bControl">if set to <c>true</c> [b control].</param>
    ''' <returns></returns>
    Public Function GetValueStep(Key As Keys, Optional bHexValue As Boolean = False, Optional bShift As Boolean = False, Optional bControl As Boolean = False) As Double
        Dim valueStep As Double
        Dim fBase As Double

        If bHexValue Then
            fBase = 16
        Else
            fBase = 10
        End If

        ' Shift takes precedence over Control. With hex and Control the step is 16 * 16 = 256;
        ' without hex it is 100.
        If bShift Then
            valueStep = fBase
        Else
            If bControl Then
                valueStep = fBase * fBase
            Else
                valueStep = 1
            End If
        End If

        Select Case Key
            Case Keys.Up
                Return valueStep

            Case Keys.Down
                Return -valueStep

            ' Keys other than Up and Down give a step of 0.
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Returning 0 suppresses the key. A digit passes only if the whole text is selected and will
    ''' be replaced, or if the current value is not above lAktMaxNumber. Chr(8) is backspace; Chr(3)
    ''' and Chr(22) are Ctrl+C and Ctrl+V.
    ''' </summary>
    Public Function GetKeyParNumber(ByVal KeyAscii As Short, ByVal sText As String, ByVal wSelLength As Short) As Short
        Dim KeyParNumber As Short = 0

        Select Case Chr(KeyAscii)
            Case "0" To "9"
                If wSelLength = Len(sText) Or TextToDouble(sText) <= lAktMaxNumber Then
                    KeyParNumber = KeyAscii
                End If
            Case Chr(8)
                KeyParNumber = KeyAscii
            Case Chr(3), Chr(22)
                KeyParNumber = KeyAscii
        End Select

        Return KeyParNumber
    End Function

    ''' <summary>
    ''' Zeigt ein modales Formular<br/>
    ''' Alle programmatischen Erzeugungen von ModalWindows müssen über diese Funktion gehen<br/>
    ''' Dies ist notwendig, damit in Verbindung mit Makros -waits die Parent-Child Beziehung
    ''' richtig verwaltet werden kann
    ''' </summary>
    ''' <param name="sForm"></param>
    ''' <returns></returns>
    ''' <remarks>der Parent von sForm muss immer gfrmMain sein</remarks>
    Function ShowModalWindow(ByVal sForm As Form) As DialogResult
        ' The flag is only raised while the main loop runs. After the dialog closes it is
        ' recomputed, so it stays set while a nested dialog is still open.
        If bMainLoopActive Then bModalWindowActive = True
        'Dynamisch erzeugte Fenster immer in Taskbar verstecken
        sForm.ShowInTaskbar = False
        ' gfrmMain becomes the owner, so the dialog stays above it and blocks it.
        ShowModalWindow = sForm.ShowDialog(gfrmMain)
        bModalWindowActive = isModalFormsOpened()
    End Function

    ''' <summary>
    ''' Alle programmatischen Erzeugungen von NonModalWindows müssen über diese Funktion gehen
    ''' </summary>
    ''' <param name="oForm"></param>
    ''' <remarks></remarks>
    Sub ShowForm(ByRef oForm As Form)
        oForm.Show()
    End Sub

    ''' <summary>
    ''' Gibt an, ob es noch offene dynamisch erzeugte modale Fenster gibt
    ''' ausschließlich Dynamisch erzeugte Dialoge werden in diesem Aufruf interpretiert
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' alle anderen Modalen Fenster werden nicht berücksichtigt
    ''' Merke: applicaiton.openform enthält alle instanzierten Formulare inkl. versteckter
    ''' </remarks>
    Function isModalFormsOpened() As Boolean
        For Each frm As Form In Application.OpenForms
            ' Form.Modal is only true for forms shown with ShowDialog. Hidden non-modal forms in
            ' OpenForms do not count.
            If frm.Modal Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Shows a message box above gfrmMain unless another handle is passed. In command mode no box
    ''' is shown and the result stays 0, so callers comparing with IDYES treat it as "no". 65536 is
    ''' the Win32 MB_SETFOREGROUND flag, added to every call.
    ''' </summary>
    Public Function NORROLIXMsgBox(sMessageText As String, lCode As Integer, sCaption As String,
                              Optional lHandle As Integer = -1) As Integer

        Try
            If bInCommandMode = False Then
                If lHandle = -1 Then
                    lHandle = gfrmMain.Handle.ToInt32
                End If

                bMsgBoxActive = True
                NORROLIXMsgBox = MessageBoxEx(lHandle, sMessageText, sCaption, 65536 Or lCode, 9)
                bMsgBoxActive = False
            End If

            ' Open forms are repainted after every call, including in command mode.
            If bFormWaitingActive Then
                RefreshOpenForms()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    Public Function ConvertComma(t As String) As String
        Return Replace(t, ",", ".")
    End Function

    Public Function ConvertNameForDBC(t As String) As String
        Return Regex.Replace(t, "[^a-zA-Z0-9_]", "_")
    End Function

    ''' <summary>
    ''' Konvertiert UNIX-ZEILENUMBRÜCHE in WINDOWS-ZEILENUMBRÜCHE. <br/>
    ''' \n --> \r\n
    ''' </summary>
    ''' <param name="t">Zu konvertierender String </param>
    ''' <remarks></remarks>
    Public Sub ConvertUnixEolToWindowsEol(ByRef t As String)
        ' The order matters. An existing CRLF first becomes CR CR LF, and the second replace turns
        ' it back into CRLF. For example, "a" & vbCrLf & "b" is unchanged.
        t = Replace(t, vbLf, vbCrLf)
        t = Replace(t, vbCr & vbCrLf, vbCrLf) 'Falls vorher ein /r/r/n drin war..doppelten Umbruch entfernen
    End Sub

    Public Function TextToDouble(t As String) As Double
        ' Val uses a period as the decimal separator regardless of culture, so commas are
        ' converted first. Val stops at the first character that is not numeric and gives 0 for
        ' empty text.
        TextToDouble = Val(t.Replace(",", "."))
    End Function

    Public Function GetNumeric(t As String) As String
        Dim i As Short, s As String

        s = ""
        ' Only the leading run of digits, signs, separators and hex letters is kept. For example,
        ' "12.5kg" gives "12.5".
        For i = 1 To t.Length
            If Mid(t, i, 1) Like "[-0-9.,A-Fa-f]" Then
                s = s & Mid(t, i, 1)
            Else
                Exit For
            End If
        Next i

        Return s
    End Function

    Public Sub SetpointAdjust()
        Dim lRetVal As Integer
        Dim sMessage As String = ""

        ' Sollwertabgleich
        ' -> Sonderabhandlung notwendig, da trotzdem ziehende Spalte,
        '    hier aber nicht nötig, (nur lesend)
        lRetVal = CommSetpointAdjust()

        ' 0 means adjusted, 1 means not yet adjusted, and any other value is an error.
        Select Case lRetVal
            Case 0
                ' Abgleich war erfolgreich
                sMessage = sLanguage(64)
            Case 1
                ' Es konnte noch nicht abgeglichen werden
                sMessage = sLanguage(81)
                sMessage = sMessage & vbCr & sLanguage(543)
            Case Else
                ' Es gab einen Fehler beim Sollwertabgleich
                sMessage = sLanguage(81)
        End Select

        NORROLIXMsgBox(sMessage, 48, sLanguage(545))

        ' The setpoints are only read back, and saving is only offered, after a successful
        ' adjustment.
        If lRetVal = 0 Then
            ' Sollwerte abholen
            Call GetValue(1100, False)
            Call GetValue(1101, False)

            If NORROLIXMsgBox(sLanguage(82), MB_YESNO Or 48, sLanguage(80)) = IDYES Then
                SaveParameter(True)
            End If
        End If
    End Sub

    Public Function InStrCount(sText As String, sTextCount As String) As Integer
        ' Counts non-overlapping occurrences. For example, "a,b,c" with "," gives (5 - 3) / 1 = 2.
        InStrCount = (Len(sText) - Len(Replace(sText, sTextCount, ""))) / Len(sTextCount)
    End Function

    ''' <summary>
    ''' Setzen der vogegebenen Schriftart
    ''' </summary>
    ''' <param name="sForm"></param>
    ''' <param name="sNotSetFontObj">Hier kann ein Feld von control.name angegeben werden die das Controlfont nicht setzen soll</param>
    ''' <remarks></remarks>
    Sub SetFormFont(ByRef sForm As Form, Optional ByVal sNotSetFontObj As String = "")
        ' An error on any control skips that statement and continues with the next control.
        On Error Resume Next
        Dim sCont As Control
        Dim i As Short
        Dim sControlArray() As String
        Dim font_style As System.Drawing.FontStyle
        Dim bNotSet As Boolean
        'Formschrift setzen
        font_style = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        sForm.Font = New Font(sDesktopFont.sName, sDesktopFont.wSize, font_style, GraphicsUnit.Point, sDesktopFont.cCharset)

        sControlArray = Nothing

        ' Names are split on commas without trimming and compared exactly, so the list must not
        ' contain spaces. Only top-level controls are checked against it. Children of a control
        ' that is not excluded always get the font.
        If sNotSetFontObj <> "" Then
            ' in ein feld umwandeln
            sControlArray = Split(sNotSetFontObj, ",")
        End If

        For Each sCont In sForm.Controls
            If TypeOf sCont Is MdiClient Then
                ' Damit der Hintergrund vom MDI nicht auch geändert wird
            Else
                'Prüfen ob controlname in der verbotsliste ist
                bNotSet = False
                If sNotSetFontObj <> "" Then
                    For i = 0 To UBound(sControlArray)
                        If (sCont.Name = sControlArray(i)) = True Then
                            bNotSet = True
                            Exit For
                        End If
                    Next
                End If
                If bNotSet = False Then
                    ChangeControlFontAndChildren(sCont, sForm.Font)
                End If
            End If
        Next
        On Error GoTo 0
    End Sub

    Sub ChangeControlFontAndChildren(oControl As Control, oFont As Font, Optional sType As Type = Nothing, Optional iSize As Single = 0)
        ' A container passes the font to its children but keeps its own font. iSize works as a
        ' minimum size, and sType only matches the exact type, not derived types.
        If oControl.HasChildren Then
            For Each oControlChildren As Control In oControl.Controls
                If sType Is Nothing Or oControlChildren.GetType = sType Then
                    oControlChildren.Font = New Font(oFont.Name, Math.Max(oFont.Size, iSize), oFont.Style, GraphicsUnit.Point, oFont.GdiCharSet)
                End If
                ChangeControlFontAndChildren(oControlChildren, oFont, sType, iSize)
            Next
        Else
            If sType Is Nothing Then
                oControl.Font = New Font(oFont.Name, Math.Max(oFont.Size, iSize), oFont.Style, GraphicsUnit.Point, oFont.GdiCharSet)
            Else
                If oControl.GetType = sType Then
                    oControl.Font = New Font(oFont.Name, Math.Max(oFont.Size, iSize), oFont.Style, GraphicsUnit.Point, oFont.GdiCharSet)
                End If
            End If
        End If
    End Sub

    <MethodImpl(MethodImplOptions.NoOptimization)>
    Public Sub CloseApp(ByVal rc As Integer)
        On Error Resume Next

        For Each frm As Form In Application.OpenForms
            frm.Close()
        Next

        Call DongleLogOut()

        ' Both branches end the process at once, after the forms have been closed and the dongle
        ' logged out.
        If bExeOrDevelopment Then
            ' Visual Studio
            End
        Else
            ' Dir EXE-Datei
            End
        End If
    End Sub

    Public Function GetWinDir() As String

        GetWinDir = System.Environment.GetFolderPath(Environment.SpecialFolder.Windows)

    End Function

    Public Function GetSysDir() As String

        GetSysDir = Environment.SystemDirectory

    End Function

    Public Function StringFillUp(sInput As String, sFill As String, wLen As Short) As String

        ' Pads on the left up to wLen. For example, "7" with "0" and 3 gives "007".
        If wLen - Len(sInput) > 0 Then
            StringFillUp = New String(sFill, wLen - Len(sInput)) & sInput
        Else
            StringFillUp = RightString(sInput, wLen)
        End If

    End Function

    Public Function CheckSlowGraph() As Boolean
        Dim lActiveWindow As Integer, sWindowText As String, lRet As Integer
        Dim sActiveWindowText As String
        Dim buff As String, lR As Integer
        'Prüfen ob aktives Fenster gewechselt hat
        If bSlowGraphInBackground = True Then
            lActiveWindow = GetForegroundWindow()
            buff = Space(255)
            lR = GetWindowText(lActiveWindow, buff, Len(buff))
            sActiveWindowText = LeftString(buff, lR)
            If sActiveWindowText = gfrmMain.Text Then
                ' True is returned when the main form has just become the foreground window, and
                ' also whenever another window is in front.
                If sLastWindowCaption <> sActiveWindowText Then
                    'Mausklick muss geändert werden, da sonst Aktion wiederholt wird
                    '11.11.2009
                    'Nachteil, rechter Mausklick kann nicht ausgewertet werden!
                    If GetAsyncKeyState(VK_LBUTTON) Then
                        sActiveWindowText = ""
                    End If
                    'Windowloop beenden
                    EndMenu()
                    CheckSlowGraph = True
                Else
                    CheckSlowGraph = False
                End If
            Else
                CheckSlowGraph = True
            End If
            sLastWindowCaption = sActiveWindowText
        Else
            CheckSlowGraph = False
        End If
    End Function

    ''' <summary>
    ''' Ermittelt den Prüfsummencode aus der angegebenen Datei.
    ''' </summary>
    ''' <param name="sFileName">Die auszuwertende Datei.</param>
    ''' <returns>Den Wert der Prüfsumme.</returns>
    ''' <remarks></remarks>
    <MethodImpl(MethodImplOptions.NoOptimization)>
    Public Function GetCodeFromFile(ByVal sFileName As String) As Integer
        ' Declarations
        Dim sCorConfigFile As Short

        Dim FileContent() As Byte

        ' File check
        If Not File.Exists(sFileName) = True Then
            ' -1 cannot be a valid code, because codes are always 0..65535.
            GetCodeFromFile = -1
            Exit Function
        End If

        ' Open the Correlation file
        sCorConfigFile = FreeFile()
        FileOpen(sCorConfigFile, sFileName, OpenMode.Binary, OpenAccess.Read)

        ' An empty file gives an empty array, and the result is 0.
        ReDim FileContent(LOF(sCorConfigFile) - 1)
        FileGet(sCorConfigFile, FileContent)

        FileClose(sCorConfigFile)

        GetCodeFromFile = CalculateCode(FileContent)

    End Function

    ''' <summary>
    ''' Errechnet einen Prüfsummencode für einen Schlüsselwert.
    ''' </summary>
    ''' <param name="s">die Byte-Anordnung, aus deren Daten der Code errechnet werden soll.</param>
    ''' <returns>Den Wert der Prüfsumme.</returns>
    ''' <remarks></remarks>
    Public Function CalculateCode(ByVal s() As Byte) As Integer

        ' Declarations
        Dim lCode As Integer = 0
        Dim lIndex As Integer
        Dim bIn As Integer

        ' Der Summenwert 'lCode' wird so bearbeitet,
        ' wie es auch Busy Code bei der Berechnung des Wertes macht
        For lIndex = 0 To s.Length - 1
            bIn = s(lIndex)
            If (bIn And 1) Then
                bIn = bIn \ 2 + 128
            Else
                bIn = bIn \ 2
            End If
            lCode += bIn
            If (lCode > 65535) Then
                lCode -= 65536
            End If
        Next lIndex

        CalculateCode = lCode

    End Function

    Public Function IsFormOpen(ByVal sForm As Form) As Boolean
        If sForm Is Nothing = True Then
            Return False
        ElseIf Application.OpenForms(sForm.Name) IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Refresh all Open Forms
    ''' </summary>
    Public Sub RefreshOpenForms()

        On Error Resume Next
        For Each oForm As Form In Application.OpenForms
            oForm.Refresh()
            ' WM_PAINT is sent after Refresh to force another paint.
            SendMessage(oForm.Handle.ToInt32, WM_PAINT, 0, CType(0, Object))
        Next
    End Sub

    ''' <summary>
    ''' relativer pfad des Manuals. PDF immer im programmverzeichnis
    ''' pdf namen fennevik-d.pdf für deutsch, fennevik-e.pdf für english
    ''' </summary>
    ''' <returns>Name des Manuals je nach Sprache, Kompletter Pfad</returns>
    ''' <remarks>wenn es das Dokument in der Sprache nicht gibt, wird die englische version angenommen, wenn es die auch nicht gibt, wird "" zurückgegeben"</remarks>
    Public Function GetManualName() As String
        Dim sFullname As String = ""
        Dim sLang As String = ""
        Dim sDir As String = ""
        'pdf immer in bin
        sFullname = "fennevik-"
        ' Index 0 is German, 1 English, 2 Russian and 3 French. Any other index uses English.
        Select Case wLanguageIndex
            Case 0
                sLang = "d" 'deutsch
            Case 1
                sLang = "e" 'english
            Case 2
                sLang = "r" 'russian
            Case 3
                sLang = "f" 'french
            Case Else
                sLang = "e" 'english
        End Select
        sDir = My.Application.Info.DirectoryPath
        sDir &= "\" & sFullname & sLang & ".pdf"
        ' Falls back to the English manual. If that is also missing, an empty string is returned.
        If System.IO.File.Exists(sDir) Then
            'diese sprache vorhanden, diesen möglichen Pfad zurückgeben
            Return sDir
        Else
            'kein Manual für diese Sprache gefunden
            'englische sprache versuchen
            sDir = My.Application.Info.DirectoryPath
            sDir &= "\" & sFullname & "e.pdf"
            If System.IO.File.Exists(sDir) Then
                Return sDir
            Else
                Return "" 'Keine Datei
            End If
        End If
    End Function

    ''' <summary>
    ''' relativer pfad der Hilfe. CHM immer im programmverzeichnis
    ''' chm namen fennevik-d.chm für deutsch, fennevik-e.chm für english
    ''' </summary>
    ''' <returns>Name der Hilfe je nach Sprache, Kompletter Pfad</returns>
    Public Function GetHelpName() As String
        Dim sFullname As String = ""
        Dim sLang As String = ""
        Dim sDir As String = ""
        'chm immer in bin
        sFullname = "fennevik-"
        Select Case wLanguageIndex
            Case 0
                sLang = "d" 'deutsch
            Case 1
                sLang = "e" 'english
            Case 2
                sLang = "r" 'russian
            Case 3
                sLang = "f" 'french
            Case Else
                sLang = "e" 'english
        End Select
        sDir = My.Application.Info.DirectoryPath
        sDir &= "\" & sFullname & sLang & ".chm"
        ' Same fallback as the manual, with the CHM help file.
        If System.IO.File.Exists(sDir) Then
            'diese sprache vorhanden, diesen möglichen Pfad zurückgeben
            Return sDir
        Else
            'kein Hilfe für diese Sprache gefunden
            'englische sprache versuchen
            sDir = My.Application.Info.DirectoryPath
            sDir &= "\" & sFullname & "e.chm"
            If System.IO.File.Exists(sDir) Then
                Return sDir
            Else
                Return "" 'Keine Datei
            End If
        End If
    End Function


    ''' <summary>
    ''' Erfragt die RTC-Informationen des zentralen Systems und liefert die
    ''' Information, ob die Anzeige als String (False) oder Ganzzahlige Sekunden-
    ''' angabe (True) erfolgt.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Die Information wird in der Variablen wRTCType abgelegt</remarks>
    Public Function InitRTC() As Boolean

        If CommGetRTCInfo() = True Then
            ' The type is stored even when it is unknown. GetRTC then reads nothing for it, and
            ' ConvertToDate returns the base date.
            wRTCType = ReadWord()
            Select Case wRTCType
                Case RTCInfoStruct.RTCInfo_StringType, RTCInfoStruct.RTCInfo_LongType
                    InitRTC = True
                Case Else
                    'nur bekannte Versionen lassen durch
                    InitRTC = False
            End Select
        Else
            InitRTC = False
        End If

    End Function

    Public Function GetRTC(Optional ByVal bImmediateUpdate As Boolean = False) As Short

        ' Den Systemwert abholen
        GetRTC = CommGetRTC()
        ' und wenns gegangen ist, in das Variablenfeld eintragen
        If GetRTC Then
            ' The reads must follow the reply layout: year as a word, then six bytes for month,
            ' day, weekday, hour, minute and second.
            Select Case wRTCType
                Case RTCInfoStruct.RTCInfo_StringType
                    sRTC.fYear = ReadWord()
                    sRTC.fMonth = ReadByte()
                    sRTC.fDay = ReadByte()
                    sRTC.fWeekDay = ReadByte()
                    sRTC.fHour = ReadByte()
                    sRTC.fMinute = ReadByte()
                    sRTC.fSecond = ReadByte()
                    Call GetDateTime()
                Case RTCInfoStruct.RTCInfo_LongType
                    sRTC.fUnixTimeStamp = ReadLong()
                    Call GetDateTime()
            End Select
        End If

    End Function

    ''' <summary>
    ''' Berechnet aus einer fließkomma RTC das entsprechende Date.
    ''' </summary>
    ''' <param name="X">Der FLieskommawert</param>
    ''' <returns>Ein Date-Wert, der die RTC-Info gespeichert hat.</returns>
    ''' <remarks></remarks>
    Public Function ConvertToDate(ByVal X As Double) As Date

        Dim Basis As Double

        Try

            ' Den Wert in eigene Basis umwandeln
            ' (reason: Leap Years)
            Basis = X

            ' Negative inputs are reinterpreted as unsigned 32-bit values. For example, -1 becomes
            ' &H7FFFFFFF + &H80000000 = 4294967295, which puts the year bits back in the top of
            ' the word.
            If X < 0 Then
                X = CLng(X) And &H7FFFFFFFL
                X = X + &H80000000L
            End If

            Select Case wRTCType
                Case RTCInfoStruct.RTCInfo_StringType
                    ' Packed layout, low bit first: seconds in bits 0-5, minutes 6-11, hours
                    ' 12-16, day 17-21, month 22-25, and year minus 2000 in bits 26-31. Seconds
                    ' come from Basis, the unadjusted value. The adjustment above only changes bit
                    ' 31 and higher, so the low six bits are the same.
                    ConvertToDate = CDate(Trim(Str(CLng(Int(X / &H4000000)) And &H3F) + 2000) + "/" & Trim(Str(CLng(Int(X / &H400000) And &HF))) + "/" & Trim(Str(CLng(Int(X / &H20000) And &H1F))) + " " & Trim(Str(CLng(Int(X / &H1000) And &H1F))) + ":" & Trim(Str(CLng(Int(X / &H40) And &H3F))) + ":" & Trim(Str((CLng(Basis) And &H3F))))
                Case RTCInfoStruct.RTCInfo_LongType
                    ConvertToDate = UnixToDate(X)
                Case Else
                    ' Unknown RTC types and any conversion error give the OLE base date instead of
                    ' throwing.
                    ConvertToDate = Date.FromOADate(0)
            End Select

        Catch ex As Exception

            ConvertToDate = Date.FromOADate(0)

        End Try

    End Function

    Public Sub ShowHelpTopic(Optional sTopic As String = "")

        If sHelpFile <> "" Then
            If sTopic = "" Then
                lHTMLHelpHwnd = HtmlHelp(0, sHelpFile, 0, 0)
            Else
                lHTMLHelpHwnd = HtmlHelpTopic(0, sHelpFile, 0, sTopic)
                ' If the topic cannot be opened, the help opens without a topic.
                If lHTMLHelpHwnd = 0 Then
                    lHTMLHelpHwnd = HtmlHelp(0, sHelpFile, 0, 0)
                End If
            End If
        End If

    End Sub

    Sub ShowHelpTopicID(Optional ByVal lTopic As Integer = 0)
        If sHelpFile <> "" Then
            lHTMLHelpHwnd = HtmlHelp(0, sHelpFile, HH_HELP_CONTEXT, lTopic)
            If lHTMLHelpHwnd = 0 Then
                lHTMLHelpHwnd = HtmlHelp(0, sHelpFile, 0, 0)
            End If
        End If
    End Sub

    Public Sub CloseHTMLHelp()
        If sHelpFile <> "" And lHTMLHelpHwnd <> 0 Then
            ' Help is only closed if the stored handle still belongs to a window.
            If IsWindow(lHTMLHelpHwnd) Then
                HtmlHelp(0, sHelpFile, HH_CLOSE_ALL, 0)
            End If
        End If
    End Sub

    Function IsInCollection(ByRef col As Collection, ByRef t As String) As Boolean
        Return col.Contains(t)
    End Function


End Module
