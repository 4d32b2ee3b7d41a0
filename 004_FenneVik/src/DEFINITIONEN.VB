'===============================================================================
Module Definitionen
    '------------------------------------------------------------------------------------
    ' Global variable
    '------------------------------------------------------------------------------------
    '
    '     ->  Constants usable in the whole development environment
    '------------------------------------------------------------------------------------
    Public bScintillaKey As Boolean
    '---------------------------------------
    ' FenneVik parameter file
    '---------------------------------------
    Public Const kProgramName As String = "FenneVik"
    Public Const kCommonProgramName As String = "FenneVik 2000"
    Public Const kCommonDataPathName As String = "FenneVik 2000"
    Public Const kMaxGraph As Short = 20
    Public Const kParFile As String = ".par"
    Public sApplicationPath As String
    Public sApplicationDataPathReadOnly As String
    Public sApplicationDataPath As String
    '---------------------------------------
    ' Colors
    '---------------------------------------
    Public Const vbGrey As Integer = 12632256
    Public Const vbDarkGrey As Integer = 8421504
    Public Const vbLightGrey As Integer = 14737632
    Public Const vbLightRed As Integer = 12632319
    '---------------------------------------
    ' Windows constants
    '---------------------------------------
    Public Const WM_PAINT As Short = 15
    Public Const WM_CLOSE As Short = 16

    Public Const LB_ADDSTRING As Short = &H180S
    Public Const LB_DELETESTRING As Short = &H182S
    Public Const WM_SETREDRAW As Short = 11
    Public Const LB_SETHORIZONTALEXTENT As Short = &H194S
    '---------------------------------------
    Public Const PI As Double = 3.141592653589793
    '---------------------------------------
    Public Const LVM_GETSELECTIONMARK As Short = 4162
    Public Const LVM_GETSELECTEDCOUNT As Short = 4146
    Public Const LVM_GETTOPINDEX As Short = 4135
    Public Const LVM_REDRAWITEMS As Short = 4117
    '---------------------------------------
    Public Const kMaxBoardNo As Integer = 524288
    '---------------------------------------
    Public Const CB_SETDROPPEDWIDTH As Int16 = 352
    '---------------------------------------
    ' PCMCIA constants
    '---------------------------------------
    Public Const WM_POWERBROADCAST As Short = &H218S
    Public Const PBT_APMSUSPEND As Short = &H4S
    Public Const PBT_APMQUERYSUSPEND As Short = &H0S
    Public Const PBT_APMQUERYSTANDBY As Short = &H1S
    '---------------------------------------
    ' ShowWindow / window styles
    '---------------------------------------
    Public Const SW_HIDE As Short = 0
    Public Const SW_SHOW As Short = 5
    Public Const GWL_EXSTYLE As Short = -20
    Public Const WS_EX_TOOLWINDOW As Integer = &H80
    Public Const GWL_STYLE As Short = -16
    Public Const WS_CAPTION As Integer = &HC00000
    Public Const WS_DISABLED As Integer = &H8000000
    '---------------------------------------
    ' GetSystemMetrics
    '---------------------------------------
    Public Const SM_CYCAPTION As Short = 4
    Public Const SM_CYSMCAPTION As Short = 51
    Public Const SM_DBCSENABLED As Short = 42
    '---------------------------------------
    ' DrawText
    '---------------------------------------
    Public Const DT_BOTTOM As Integer = &H8
    Public Const DT_CENTER As Integer = &H1
    Public Const DT_LEFT As Integer = &H0
    Public Const DT_CALCRECT As Integer = &H400
    Public Const DT_WORDBREAK As Integer = &H10
    Public Const DT_VCENTER As Integer = &H4
    Public Const DT_TOP As Integer = &H0
    Public Const DT_TABSTOP As Integer = &H80
    Public Const DT_SINGLELINE As Integer = &H20
    Public Const DT_RIGHT As Integer = &H2
    Public Const DT_NOCLIP As Integer = &H100
    Public Const DT_INTERNAL As Integer = &H1000
    Public Const DT_EXTERNALLEADING As Integer = &H200
    Public Const DT_EXPANDTABS As Integer = &H40
    Public Const DT_CHARSTREAM As Short = 4
    Public Const DT_NOPREFIX As Integer = &H800
    Public Const DT_EDITCONTROL As Integer = &H2000
    Public Const DT_PATH_ELLIPSIS As Integer = &H4000
    Public Const DT_END_ELLIPSIS As Integer = &H8000
    Public Const DT_MODIFYSTRING As Integer = &H10000
    Public Const DT_RTLREADING As Integer = &H20000
    Public Const DT_WORD_ELLIPSIS As Integer = &H40000
    '---------------------------------------
    ' Charsets
    '---------------------------------------
    Public Const ANSI_CHARSET As Short = 0
    Public Const ARABIC_CHARSET As Short = 178
    Public Const BALTIC_CHARSET As Short = 186
    Public Const GB2312_CHARSET As Short = 134
    Public Const CHINESEBIG5_CHARSET As Short = 136
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const EASTEUROPE_CHARSET As Short = 238
    Public Const GREEK_CHARSET As Short = 161
    Public Const HANGEUL_CHARSET As Short = 129
    Public Const HEBREW_CHARSET As Short = 177
    Public Const JOHAB_CHARSET As Short = 130
    Public Const MAC_CHARSET As Short = 77
    Public Const OEM_CHARSET As Short = 255
    Public Const RUSSIAN_CHARSET As Short = 204
    Public Const SHIFTJIS_CHARSET As Short = 128
    Public Const SYMBOL_CHARSET As Short = 2
    Public Const THAI_CHARSET As Short = 222
    Public Const TURKISH_CHARSET As Short = 162
    Public Const CHINESE_CHARSET As Short = 134
    '---------------------------------------
    ' HTML help
    '---------------------------------------
    Public Const HH_DISPLAY_TOPIC As Short = 0
    Public Const HH_HELP_CONTEXT As Short = 15
    Public Const HH_CLOSE_ALL As Short = 18
    '---------------------------------------
    ' MessageBox
    '---------------------------------------
    Public Const IDABORT As Short = 3
    Public Const IDCANCEL As Short = 2
    Public Const IDIGNORE As Short = 5
    Public Const IDNO As Short = 7
    Public Const IDOK As Short = 1
    Public Const IDRETRY As Short = 4
    Public Const IDYES As Short = 6
    Public Const MB_ABORTRETRYIGNORE As Short = 2
    Public Const MB_HELP As Short = &H4000S
    Public Const MB_OK As Short = 0
    Public Const MB_OKCANCEL As Short = 1
    Public Const MB_RETRYCANCEL As Short = 5
    Public Const MB_YESNO As Short = 4
    Public Const MB_YESNOCANCEL As Short = 3
    Public Const MB_ICONERROR As Short = 16
    Public Const MB_ICONEXCLAMATION As Short = 48
    Public Const MB_ICONINFORMATION As Short = 64
    Public Const MB_ICONQUESTION As Short = 32
    Public Const MB_DEFBUTTON1 As Short = 0
    Public Const MB_DEFBUTTON2 As Short = 256
    Public Const MB_DEFBUTTON3 As Short = 512
    Public Const MB_DEFBUTTON4 As Short = 768
    Public Const MB_APPLMODAL As Short = 0
    Public Const MB_SYSTEMMODAL As Short = 4096
    Public Const MB_TASKMODAL As Short = 8192
    Public Const MB_DEFAULT_DESKTOP_ONLY As Integer = &H20000
    Public Const MB_RIGHT As Integer = &H80000
    Public Const MB_RTLREADING As Integer = &H100000
    Public Const MB_SETFOREGROUND As Integer = &H10000
    Public Const MB_USERICON As Integer = &H80
    Public Const MB_TOPMOST As Integer = &H40000
    '---------------------------------------
    ' Languages
    '---------------------------------------
    Public Const LANG_BULGARIAN As Short = 2
    Public Const LANG_CHINESE As Short = 4
    Public Const LANG_CROATIAN As Short = 26
    Public Const LANG_CZECH As Short = 5
    Public Const LANG_DANISH As Short = 6
    Public Const LANG_DUTCH As Short = 19
    Public Const LANG_ENGLISH As Short = 9
    Public Const LANG_FINNISH As Short = 11
    Public Const LANG_FRENCH As Short = 12
    Public Const LANG_GERMAN As Short = 7
    Public Const LANG_GREEK As Short = 8
    Public Const LANG_HUNGARIAN As Short = 14
    Public Const LANG_ICELANDIC As Short = 15
    Public Const LANG_ITALIAN As Short = 16
    Public Const LANG_JAPANESE As Short = 17
    Public Const LANG_KOREAN As Short = 18
    Public Const LANG_NEUTRAL As Short = 0
    Public Const LANG_NORWEGIAN As Short = 20
    Public Const LANG_POLISH As Short = 21
    Public Const LANG_PORTUGUESE As Short = 22
    Public Const LANG_ROMANIAN As Short = 24
    Public Const LANG_RUSSIAN As Short = 25
    Public Const LANG_SLOVAK As Short = 27
    Public Const LANG_SLOVENIAN As Short = 36
    Public Const LANG_SPANISH As Short = 10
    Public Const LANG_SWEDISH As Short = 29
    Public Const LANG_TURKISH As Short = 31
    Public Const SUBLANG_CHINESE_HONGKONG As Short = 29
    Public Const SUBLANG_CHINESE_SIMPLIFIED As Short = 2
    Public Const SUBLANG_CHINESE_SINGAPORE As Short = 4
    Public Const SUBLANG_CHINESE_TRADITIONAL As Short = 1
    Public Const SUBLANG_DEFAULT As Short = 1
    Public Const SUBLANG_DUTCH As Short = 1
    Public Const SUBLANG_DUTCH_BELGIAN As Short = 2
    Public Const SUBLANG_ENGLISH_AUS As Short = 3
    Public Const SUBLANG_ENGLISH_CAN As Short = 4
    Public Const SUBLANG_ENGLISH_EIRE As Short = 6
    Public Const SUBLANG_ENGLISH_NZ As Short = 5
    Public Const SUBLANG_ENGLISH_UK As Short = 2
    Public Const SUBLANG_ENGLISH_US As Short = 1
    Public Const SUBLANG_FRENCH As Short = 1
    Public Const SUBLANG_FRENCH_BELGIAN As Short = 2
    Public Const SUBLANG_FRENCH_CANADIAN As Short = 3
    Public Const SUBLANG_FRENCH_SWISS As Short = 4
    Public Const SUBLANG_GERMAN As Short = 1
    Public Const SUBLANG_GERMAN_AUSTRIAN As Short = 3
    Public Const SUBLANG_GERMAN_SWISS As Short = 2
    Public Const SUBLANG_ITALIAN As Short = 1
    Public Const SUBLANG_ITALIAN_SWISS As Short = 2
    Public Const SUBLANG_NEUTRAL As Short = 0
    Public Const SUBLANG_NORWEGIAN_BOKMAL As Short = 1
    Public Const SUBLANG_NORWEGIAN_NYNORSK As Short = 2
    Public Const SUBLANG_PORTUGUESE As Short = 2
    Public Const SUBLANG_PORTUGUESE_BRAZILIAN As Short = 1
    Public Const SUBLANG_SPANISH As Short = 1
    Public Const SUBLANG_SPANISH_MEXICAN As Short = 2
    Public Const SUBLANG_SPANISH_MODERN As Short = 3
    Public Const SUBLANG_SYS_DEFAULT As Short = 2
    '---------------------------------------
    ' Monitors
    '---------------------------------------
    Public Const MONITORINFOF_PRIMARY As Short = 1
    Public Const MONITOR_DEFAULTTONEAREST As Short = 2
    Public Const MONITOR_DEFAULTTONULL As Short = 0
    '---------------------------------------
    ' Registry
    '---------------------------------------
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const KEY_QUERY_VALUE As Integer = &H1
    Public Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
    Public Const KEY_NOTIFY As Integer = &H10
    Public Const READ_CONTROL As Integer = &H20000
    Public Const SYNCHRONIZE As Integer = &H100000
    Public Const ERROR_SUCCESS As Integer = 0
    Public Const STANDARD_RIGHTS_ALL As Integer = &H1F0000
    Public Const STANDARD_RIGHTS_EXECUTE As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_READ As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_REQUIRED As Integer = &HF0000
    Public Const STANDARD_RIGHTS_WRITE As Integer = READ_CONTROL
    Public Const KEY_READ As Integer = STANDARD_RIGHTS_READ Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY
    '---------------------------------------
    ' SetWindowPos
    '---------------------------------------
    Public Const SWP_NOSIZE As Short = &H1S
    Public Const SWP_NOMOVE As Short = &H2S
    Public Const SWP_NOACTIVATE As Short = &H10S
    Public Const HWND_TOP As Short = 0
    Public Const HWND_TOPMOST As Short = -1
    Public Const HWND_NOTOPMOST As Short = -2
    '---------------------------------------
    ' mouse_event
    '---------------------------------------
    Public Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4
    Public Const MOUSEEVENTF_MIDDLEDOWN As Integer = &H20
    Public Const MOUSEEVENTF_MIDDLEUP As Integer = &H40
    Public Const MOUSEEVENTF_RIGHTDOWN As Integer = &H8
    Public Const MOUSEEVENTF_RIGHTUP As Integer = &H10
    '---------------------------------------
    ' HWParameters constants
    '---------------------------------------
    Public Const kEncrypt As String = "<ENCRYPTION_KEY>"
    '---------------------------------------
    ' Standardpasswort zum verschlüsseln der
    ' CPA-Datei
    '---------------------------------------
    Public Const sDBParNamesPWD As String = "<DB_PASSWORD>"

    Public Const kLCID As Short = 1033s
    Public Const kMaxLevel As Short = 7s
    Public Const kMaxCanCtrl As Short = 3s
    Public Const kLMBTag As String = "#COL#"
    Public Const kHwAccessMaxIndex As Short = 3s

    'Dynamic Link Library ==========================================================
    '---------------------------------------
    'kernel32.dll Functions Read/Write to ini-File
    '---------------------------------------
    ' Managed stand-ins for the Windows API calls the program makes (Mono has no kernel32/user32/
    ' hhctrl.ocx): same names and parameters, the work done with .NET and WinForms. A window handle
    ' (hwnd) is a control's Handle.ToInt32, as the callers pass it.
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String,
            ByVal lpDefault As String, ByRef lpReturnedString As String,
            ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        ' Reads "key=value" from "[section]" of the INI file (names without regard to case); a missing
        ' file, section or key gives lpDefault. Returns the number of characters copied.
        Dim sValue As String = lpDefault
        Dim sSection As String = ""
        If IO.File.Exists(lpFileName) Then
            For Each sLine As String In IO.File.ReadAllLines(lpFileName, Text.Encoding.Default)
                sLine = sLine.Trim
                If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                    sSection = sLine.Substring(1, sLine.Length - 2).Trim
                ElseIf sLine.Contains("=") And String.Compare(sSection, lpApplicationName, True) = 0 Then
                    If String.Compare(sLine.Substring(0, sLine.IndexOf("=")).Trim, lpKeyName, True) = 0 Then
                        sValue = sLine.Substring(sLine.IndexOf("=") + 1).Trim
                        If sValue.Length >= 2 And sValue.StartsWith("""") And sValue.EndsWith("""") Then sValue = sValue.Substring(1, sValue.Length - 2)
                        Exit For
                    End If
                End If
            Next
        End If
        If sValue Is Nothing Then sValue = ""
        If sValue.Length > nSize - 1 Then sValue = sValue.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = sValue & New String(Chr(0), Math.Max(nSize - sValue.Length, 0))
        Return sValue.Length
    End Function

    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String,
            ByVal lpString As String, ByVal lpFileName As String) As Integer
        ' Sets "key=value" in "[section]" of the INI file, adding section and key where missing. A key
        ' of Nothing removes the section, a value of Nothing removes the key. Returns 0 on failure.
        Try
            Dim colLines As New List(Of String)
            Dim sSection As String = ""
            Dim lSectionEnd As Integer = -1
            Dim bDone As Boolean = False
            If IO.File.Exists(lpFileName) Then colLines.AddRange(IO.File.ReadAllLines(lpFileName, Text.Encoding.Default))
            Dim i As Integer = 0
            While i < colLines.Count
                Dim sLine As String = colLines(i).Trim
                If sLine.StartsWith("[") And sLine.EndsWith("]") Then
                    sSection = sLine.Substring(1, sLine.Length - 2).Trim
                    If String.Compare(sSection, lpApplicationName, True) = 0 Then
                        If lpKeyName Is Nothing Then
                            colLines.RemoveAt(i)
                            While i < colLines.Count AndAlso Not colLines(i).Trim.StartsWith("[")
                                colLines.RemoveAt(i)
                            End While
                            bDone = True
                            Continue While
                        End If
                        lSectionEnd = i + 1
                    End If
                ElseIf String.Compare(sSection, lpApplicationName, True) = 0 And lpKeyName IsNot Nothing Then
                    If sLine.Contains("=") AndAlso String.Compare(sLine.Substring(0, sLine.IndexOf("=")).Trim, lpKeyName, True) = 0 Then
                        If lpString Is Nothing Then
                            colLines.RemoveAt(i)
                            bDone = True
                            Continue While
                        End If
                        colLines(i) = lpKeyName & "=" & lpString
                        bDone = True
                    End If
                    If sLine <> "" Then lSectionEnd = i + 1
                End If
                i += 1
            End While
            If Not bDone And lpKeyName IsNot Nothing And lpString IsNot Nothing Then
                If lSectionEnd < 0 Then
                    colLines.Add("[" & lpApplicationName & "]")
                    lSectionEnd = colLines.Count
                End If
                colLines.Insert(lSectionEnd, lpKeyName & "=" & lpString)
            End If
            IO.File.WriteAllLines(lpFileName, colLines.ToArray, Text.Encoding.Default)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function
    '---------------------------------------
    ' GetUserDefaultUILanguage
    '---------------------------------------
    Declare Function GetUserDefaultUILanguage Lib "kernel32.dll" () As Int16
    '---------------------------------------
    ' user32.dll window functions
    '---------------------------------------
    Public Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Object) As Integer
        ' The program sends only WM_PAINT (15): the window paints what is invalid at once.
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl IsNot Nothing And wMsg = WM_PAINT Then oControl.Update()
        Return 0
    End Function
    Public Function PostMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
        ' The program posts only WM_KEYDOWN (&H100) with a key code: the window handles the key as if
        ' pressed on it, once the current message is done.
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hWnd.ToInt32)
        If oControl Is Nothing Or wMsg <> &H100 Then Return IntPtr.Zero
        oControl.BeginInvoke(New Action(Sub()
                                            Dim oArgs As New System.Windows.Forms.KeyEventArgs(CType(wParam, System.Windows.Forms.Keys) Or System.Windows.Forms.Control.ModifierKeys)
                                            GetType(System.Windows.Forms.Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oControl, New Object() {oArgs})
                                        End Sub))
        Return New IntPtr(1)
    End Function
    Public Declare Function SetParent Lib "User32" Alias "SetParent" _
           (ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    Public Function SetWindowLong(ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        ' GWL_STYLE: WS_DISABLED and WS_VISIBLE switch Enabled and Visible; WS_CHILD follows from the
        ' parent a caller sets next (MdiParent). Returns the previous style.
        Dim lOld As Integer = GetWindowLong(hwnd, nIndex)
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl IsNot Nothing And nIndex = GWL_STYLE Then
            oControl.Enabled = (dwNewLong And WS_DISABLED) = 0
            oControl.Visible = (dwNewLong And &H10000000) <> 0
        End If
        Return lOld
    End Function
    Public Declare Function SetWindowLong Lib "User32.DLL" Alias "SetWindowLongA" _
           (ByVal hwnd As Integer, ByRef attr As Integer, ByVal lVal As WindowProcListViewDelegate) As Integer
    Public Function GetWindowLong(ByVal hwnd As Integer, ByVal wIndx As Integer) As Integer
        ' GWL_STYLE only: WS_CHILD, WS_VISIBLE, WS_DISABLED and, for a form with a title bar, WS_CAPTION.
        ' WS_DISABLED is the window's own state, as in Windows: not a disabled parent's (Mono's modal
        ' dialog disables the MDI children with the main window, Windows the top-level windows only).
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        Dim lStyle As Integer = 0
        If oControl Is Nothing Or wIndx <> GWL_STYLE Then Return 0
        If oControl.Parent IsNot Nothing Then lStyle = lStyle Or &H40000000
        If oControl.Visible Then lStyle = lStyle Or &H10000000
        If Not oControl.Enabled And (oControl.Parent Is Nothing OrElse oControl.Parent.Enabled) Then lStyle = lStyle Or WS_DISABLED
        If TypeOf oControl Is System.Windows.Forms.Form AndAlso CType(oControl, System.Windows.Forms.Form).FormBorderStyle <> System.Windows.Forms.FormBorderStyle.None Then
            lStyle = lStyle Or WS_CAPTION
        End If
        Return lStyle
    End Function
    Public Declare Function CallWindowProc Lib "User32" Alias "CallWindowProcA" _
           (ByVal lpPrevWndFunc As Integer, ByVal hwnd As Integer, ByVal msg As Integer, _
            ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function ShowWindow Lib "User32" Alias "ShowWindow" _
           (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    Public Function GetWindowPlacement(ByVal hwnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
        ' The form's state (1 normal, 2 minimized, 3 maximized) and its bounds when restored.
        Dim oForm As System.Windows.Forms.Form = TryCast(WindowFromHandle(hwnd), System.Windows.Forms.Form)
        If oForm Is Nothing Then Return 0
        Dim rBounds As Rectangle = If(oForm.WindowState = System.Windows.Forms.FormWindowState.Normal, oForm.Bounds, oForm.RestoreBounds)
        lpwndpl.showCmd = If(oForm.WindowState = System.Windows.Forms.FormWindowState.Minimized, 2, If(oForm.WindowState = System.Windows.Forms.FormWindowState.Maximized, 3, 1))
        lpwndpl.rcNormalPosition.Left = rBounds.Left
        lpwndpl.rcNormalPosition.Top = rBounds.Top
        lpwndpl.rcNormalPosition.Right = rBounds.Right
        lpwndpl.rcNormalPosition.Bottom = rBounds.Bottom
        Return 1
    End Function
    Public Declare Function SetWindowPlacement Lib "User32" Alias "SetWindowPlacement" _
           (ByVal hwnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
    Public Function WindowFromPoint(ByVal xPoint As Integer, ByVal yPoint As Integer) As Integer
        ' The innermost visible control of this program's forms under the screen point, 0 if none.
        Dim pPoint As New Point(xPoint, yPoint)
        For Each oForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If oForm.Visible And oForm.MdiParent Is Nothing AndAlso oForm.Bounds.Contains(pPoint) Then
                Dim oControl As System.Windows.Forms.Control = oForm
                Dim oChild As System.Windows.Forms.Control = oControl.GetChildAtPoint(oControl.PointToClient(pPoint))
                While oChild IsNot Nothing AndAlso oChild.Visible
                    oControl = oChild
                    oChild = oControl.GetChildAtPoint(oControl.PointToClient(pPoint))
                End While
                Return oControl.Handle.ToInt32
            End If
        Next
        Return 0
    End Function
    Public Function GetParent(ByVal hwnd As Integer) As Integer
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl Is Nothing OrElse oControl.Parent Is Nothing Then Return 0
        Return oControl.Parent.Handle.ToInt32
    End Function
    Public Function SetWindowPos(ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer,
            ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
        ' Flags: 1 keep size, 2 keep position, 4 keep z-order. hWndInsertAfter: 0 top, 1 bottom,
        ' -1 top-most, -2 not top-most.
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl Is Nothing Then Return 0
        If (wFlags And 1) = 0 Then oControl.Size = New Size(cx, cy)
        If (wFlags And 2) = 0 Then oControl.Location = New Point(X, Y)
        If (wFlags And 4) = 0 Then
            If TypeOf oControl Is System.Windows.Forms.Form And (hWndInsertAfter = -1 Or hWndInsertAfter = -2) Then
                CType(oControl, System.Windows.Forms.Form).TopMost = (hWndInsertAfter = -1)
            ElseIf hWndInsertAfter = 1 Then
                oControl.SendToBack()
            Else
                oControl.BringToFront()
            End If
        End If
        Return 1
    End Function
    Public Function GetWindowRect(ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
        ' The window's outer rectangle in screen coordinates.
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl Is Nothing Then Return 0
        Dim rBounds As Rectangle = If(oControl.Parent Is Nothing, oControl.Bounds, oControl.Parent.RectangleToScreen(oControl.Bounds))
        lpRect.Left = rBounds.Left
        lpRect.Top = rBounds.Top
        lpRect.Right = rBounds.Right
        lpRect.Bottom = rBounds.Bottom
        Return 1
    End Function
    Public Function GetClientRect(ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oControl Is Nothing Then Return 0
        lpRect.Left = 0
        lpRect.Top = 0
        lpRect.Right = oControl.ClientSize.Width
        lpRect.Bottom = oControl.ClientSize.Height
        Return 1
    End Function
    Private oLockedWindow As System.Windows.Forms.Control
    Public Function LockWindowUpdate(ByVal hwndLock As Integer) As Integer
        ' One window at a time holds its layout and drawing until LockWindowUpdate(0), then draws
        ' again in full.
        If oLockedWindow IsNot Nothing Then
            oLockedWindow.ResumeLayout(True)
            oLockedWindow.Invalidate(True)
            oLockedWindow = Nothing
        End If
        If hwndLock <> 0 Then
            oLockedWindow = WindowFromHandle(hwndLock)
            If oLockedWindow Is Nothing Then Return 0
            oLockedWindow.SuspendLayout()
        End If
        Return 1
    End Function
    Public Function GetForegroundWindow() As Integer
        Dim oForm As System.Windows.Forms.Form = System.Windows.Forms.Form.ActiveForm
        Return If(oForm Is Nothing, 0, oForm.Handle.ToInt32)
    End Function
    Public Function GetWindowText(ByVal hwnd As Integer, ByRef lpString As String, ByVal cch As Integer) As Integer
        ' Copies at most cch - 1 characters of the window's text; returns how many.
        Dim oControl As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        Dim sText As String = If(oControl Is Nothing, "", oControl.Text)
        If sText.Length > cch - 1 Then sText = sText.Substring(0, Math.Max(cch - 1, 0))
        lpString = sText & Mid(lpString, sText.Length + 1)
        Return sText.Length
    End Function
    Public Function GetKeyState(ByVal nVirtKey As Integer) As Short
        ' Negative (high bit) while the key or mouse button is down.
        Return If(IsKeyDown(nVirtKey), CShort(-32768), CShort(0))
    End Function
    ' Whether a virtual key is down: mouse buttons and Shift/Ctrl/Alt from WinForms, other keys from
    ' the key messages this program has seen (KeyStateFilter).
    Public Function IsKeyDown(ByVal nVirtKey As Integer) As Boolean
        Select Case nVirtKey
            Case 1 : Return (System.Windows.Forms.Control.MouseButtons And System.Windows.Forms.MouseButtons.Left) <> 0
            Case 2 : Return (System.Windows.Forms.Control.MouseButtons And System.Windows.Forms.MouseButtons.Right) <> 0
            Case 4 : Return (System.Windows.Forms.Control.MouseButtons And System.Windows.Forms.MouseButtons.Middle) <> 0
            Case 16 : Return (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Shift) <> 0
            Case 17 : Return (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Control) <> 0
            Case 18 : Return (System.Windows.Forms.Control.ModifierKeys And System.Windows.Forms.Keys.Alt) <> 0
            Case Else : Return KeyStateFilter.colKeysDown.Contains(nVirtKey)
        End Select
    End Function
    Private Class KeyStateFilter
        Implements System.Windows.Forms.IMessageFilter
        Public Shared colKeysDown As New HashSet(Of Integer)
        Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
            Select Case m.Msg
                Case &H100, &H104 : colKeysDown.Add(m.WParam.ToInt32 And &HFF)     ' WM_KEYDOWN, WM_SYSKEYDOWN
                Case &H101, &H105 : colKeysDown.Remove(m.WParam.ToInt32 And &HFF)  ' WM_KEYUP, WM_SYSKEYUP
            End Select
            Return False
        End Function
    End Class
    Private oKeyStateFilter As KeyStateFilter = AddKeyStateFilter()
    Private Function AddKeyStateFilter() As KeyStateFilter
        Dim oFilter As New KeyStateFilter
        System.Windows.Forms.Application.AddMessageFilter(oFilter)
        Return oFilter
    End Function
    Private Function WindowFromHandle(ByVal hwnd As Integer) As System.Windows.Forms.Control
        If hwnd = 0 Then Return Nothing
        Return System.Windows.Forms.Control.FromHandle(New IntPtr(hwnd))
    End Function
    Public Function GetSystemMetrics(ByVal nIndex As Integer) As Integer
        ' 0/1 screen width/height, 42 (SM_DBCSENABLED) whether the ANSI code page uses double-byte
        ' characters (Japanese, Chinese, Korean).
        Select Case nIndex
            Case 0 : Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
            Case 1 : Return System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
            Case SM_DBCSENABLED
                Select Case Globalization.CultureInfo.CurrentCulture.TextInfo.ANSICodePage
                    Case 932, 936, 949, 950 : Return 1
                End Select
        End Select
        Return 0
    End Function
    Public Declare Function DrawText Lib "User32" Alias "DrawTextA" _
           (ByVal hDC As Integer, ByVal lpStr As String, ByVal nCount As Integer, _
            ByRef lpRect As RECT, ByVal wFormat As Integer) As Integer
    '---------------------------------------
    ' kernel32.dll library and process functions
    '---------------------------------------
    Private Declare Function dlopen Lib "libdl.so.2" (ByVal sFileName As String, ByVal lFlags As Integer) As IntPtr
    Private Declare Function dlclose Lib "libdl.so.2" (ByVal pHandle As IntPtr) As Integer
    Private colLoadedLibraries As New List(Of IntPtr)
    Public Function LoadLibrary(ByVal lpLibFileName As String) As Integer
        ' Loads the named library, on Linux also under its name lib<name>.so beside the program (the
        ' name the stand-in drivers carry). Returns a handle number, 0 when it cannot be loaded here.
        Dim sSoName As String = "lib" & IO.Path.GetFileNameWithoutExtension(lpLibFileName).ToLower & ".so"
        For Each sName As String In New String() {lpLibFileName, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sSoName), sSoName}
            Try
                Dim pLib As IntPtr = dlopen(sName, 1)
                If pLib <> IntPtr.Zero Then
                    colLoadedLibraries.Add(pLib)
                    Return colLoadedLibraries.Count
                End If
            Catch ex As Exception
                Exit For
            End Try
        Next
        Return 0
    End Function
    Public Function FreeLibrary(ByVal hLibModule As Integer) As Integer
        If hLibModule < 1 Or hLibModule > colLoadedLibraries.Count OrElse colLoadedLibraries(hLibModule - 1) = IntPtr.Zero Then Return 0
        dlclose(colLoadedLibraries(hLibModule - 1))
        colLoadedLibraries(hLibModule - 1) = IntPtr.Zero
        Return 1
    End Function
    Public Sub ExitProcess(ByVal uExitCode As Integer)
        Environment.Exit(uExitCode)
    End Sub
    Public Declare Function DragDetect Lib "User32" Alias "DragDetect" _
           (ByVal hwnd As Integer, ByVal px As Short, ByVal py As Short) As Integer
    Public Function GetTempFileName(ByVal lpszPath As String, ByVal lpPrefixString As String,
            ByVal wUnique As Integer, ByRef lpTempFileName As String) As Integer
        ' <path>\<first 3 prefix characters><hex number>.tmp. With wUnique 0 a free number is taken and
        ' the empty file created; otherwise wUnique is the number and nothing is created.
        Dim sPrefix As String = LeftString(lpPrefixString, 3)
        Dim lNumber As Integer = If(wUnique <> 0, wUnique And &HFFFF, (Environment.TickCount And &HFFFF) Or 1)
        Dim sFile As String = IO.Path.Combine(lpszPath, sPrefix & Hex(lNumber) & ".tmp")
        If wUnique = 0 Then
            Try
                Do While IO.File.Exists(sFile)
                    lNumber = (lNumber Mod &HFFFF) + 1
                    sFile = IO.Path.Combine(lpszPath, sPrefix & Hex(lNumber) & ".tmp")
                Loop
                IO.File.Create(sFile).Close()
            Catch ex As Exception
                Return 0
            End Try
        End If
        lpTempFileName = sFile & vbNullChar
        Return lNumber
    End Function
    '---------------------------------------
    ' HTML help
    '---------------------------------------
    Private oHelpProcess As Process
    Public Function HtmlHelp(ByVal hwndCaller As Integer, ByVal pszFile As String,
            ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
        ' Opens the help file with the desktop's viewer and returns the viewer's id (0 if it cannot be
        ' opened); HH_CLOSE_ALL closes the viewer again. A context number cannot be passed on.
        Try
            If uCommand = HH_CLOSE_ALL Then
                If oHelpProcess IsNot Nothing AndAlso Not oHelpProcess.HasExited Then oHelpProcess.CloseMainWindow()
                oHelpProcess = Nothing
                Return 0
            End If
            If Not IO.File.Exists(pszFile) Then Return 0
            oHelpProcess = Process.Start(New ProcessStartInfo(pszFile) With {.UseShellExecute = True})
            Return If(oHelpProcess Is Nothing, 0, oHelpProcess.Id)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Public Function HtmlHelpTopic(ByVal hwnd As Integer, ByVal lpHelpFile As String,
            ByVal lCommand As Integer, ByVal dwData As String) As Integer
        ' The viewer opens the file; the topic name cannot be passed on.
        Return HtmlHelp(hwnd, lpHelpFile, lCommand, 0)
    End Function
    Public Function IsWindow(ByVal hwnd As Integer) As Integer
        ' A window of this program, or the open help viewer.
        If hwnd = 0 Then Return 0
        If oHelpProcess IsNot Nothing AndAlso oHelpProcess.Id = hwnd AndAlso Not oHelpProcess.HasExited Then Return 1
        Return If(WindowFromHandle(hwnd) Is Nothing, 0, 1)
    End Function
    Public Declare Function MessageBoxIndirect Lib "User32.dll" Alias "MessageBoxIndirectA" _
           (ByRef lpMsgBoxParams As MSGBOXPARAMS) As Integer
    '---------------------------------------
    ' Monitor functions
    '---------------------------------------
    Public Declare Function GetMonitorInfo Lib "User32.dll" Alias "GetMonitorInfoA" _
           (ByVal hMonitor As Integer, ByRef lpmi As MONITORINFO) As Integer
    Public Declare Function MonitorFromRect Lib "User32.dll" Alias "MonitorFromRect" _
           (ByRef lprc As RECT, ByVal dwFlags As Integer) As Integer
    Public Declare Function MonitorFromWindow Lib "User32.dll" Alias "MonitorFromWindow" _
           (ByVal hwnd As Integer, ByVal dwFlags As Integer) As Integer
    Public Declare Function EnumDisplayMonitors Lib "User32.dll" Alias "EnumDisplayMonitors" _
           (ByVal hDC As Integer, ByRef lprcClip As Object, ByVal lpfnEnum As Integer, ByVal dwData As Integer) As Integer
    Public Function EndMenu() As Integer
        ' Closes the open drop-down menus of this program's forms.
        For Each oForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If oForm.MainMenuStrip IsNot Nothing Then
                For Each oItem As System.Windows.Forms.ToolStripItem In oForm.MainMenuStrip.Items
                    If TypeOf oItem Is System.Windows.Forms.ToolStripDropDownItem Then CType(oItem, System.Windows.Forms.ToolStripDropDownItem).HideDropDown()
                Next
            End If
        Next
        Return 1
    End Function
    '---------------------------------------
    ' Registry functions
    '---------------------------------------
    Public Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" _
           (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, _
            ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    Public Declare Function RegCloseKey Lib "advapi32.dll" Alias "RegCloseKey" (ByVal hKey As Integer) As Integer
    '---------------------------------------
    ' Mouse
    '---------------------------------------
    Public Declare Sub mouse_event Lib "user32" Alias "mouse_event" _
           (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, _
            ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
    'Data logger version
    Public Const kDatalogerVersion As Integer = 5
    '---------------------------------------
    ' Driver versions
    '---------------------------------------
    Public Const kDriverVersion_FTDI_winXP As String = "2.12.28.0"
    Public Const kDriverVersion_Prolific_win7 As String = "5.1.0.0"
    Public Const kDriverVersion_Prolific_winXP As String = "5.0.7.16"
    '---------------------------------------
    ' kDriverVersion_PEAK
    '---------------------------------------
    Public Const kDriverVersion_PEAK_XP = "3.6.3.9864"
    '---------------------------------------
    ' kVersion_CanApi
    '---------------------------------------
    Public Const kVersion_CanApi2 = "2.57.1.126"
    '---------------------------------------
    ' Language
    '---------------------------------------
    Public Const kLanguageFile = "FenneVik2000-b.lng"         'ab 4.22 multilingual Version
    Public Const kLanguageFileOld = "FenneVik2000.lng"        'ältere, englische Version, nur zur Kompatilität mit alten Params
    '---------------------------------------
    ' ConfigErr
    '---------------------------------------
    Public Const kConfigErrFile = "ConfigErrors-b.lng"      'ab 4.22 multilingual Version
    Public Const kConfigErrFileOld = "ConfigErrors.lng"     'ältere, englische Version, nur zur Kompatilität mit alten Params
    Public sDBParamDescriptionFileName As String
    Public Const sDBParamDescriptionEditFileName As String = "\\files.example\abtl$\dev\common\Allgemeines\FenneVik2000\Hilfe\Params.sqlite"
    Public sParamsDescriptionUsers() As String = {"jdoe", "asmith", "bmiller", "cjones", "dwhite", "ebrown"}
    '---------------------------------------
    ' kxxxNumber - list reference
    '---------------------------------------
    Public Const kParamListNumber As Short = 0
    Public Const kMeasureListNumber As Short = 1
    Public Const kFunctionsListNumber As Short = 2
    Public Const kCurvesListNumber As Short = 3
    Public Const kGraphTNumber As Short = 4
    Public Const kGraphXNumber As Short = 5
    Public Const k3DMapNumber As Short = 6
    Public Const kCurveNumber As Short = 7
    Public Const kCurrentErrorsNumber As Short = 8
    Public Const kStoredErrorsNumber As Short = 9
    Public Const kOverviewNumber As Short = 10
    Public Const kMVCNumber As Short = 11
    Public Const kTheseusNumber As Short = 12
    Public Const kVCPNumber As Short = 13
    Public Const kParametrizingNumber As Short = 14
    Public Const k3DMeasMapNumber As Short = 15
    Public Const kCommDebugNumber As Short = 16
    Public Const kSpeedExamineNumber As Short = 17
    Public Const kShowMemoryNumber As Short = 18
    Public Const kMVCurrentNumber As Short = 19
    Public Const kMeasCurveNumber As Short = 20
    Public Const kChat As Short = 22
    Public Const kBitCollConfigNumber As Short = 23
    Public Const kSensorConfig As Short = 24
    Public Const kSwitchConfig As Short = 25
    Public Const kDigOutputsConfig As Short = 26
    Public Const kPWMOutConfig As Short = 27
    Public Const kAnalogOutConfig As Short = 28
    Public Const kSessionInfo As Short = 29
    Public Const kRecorder As Short = 30
    Public Const kEngineConfig As Short = 31
    Public Const kClickTest As Short = 32
    Public Const kInputsConfig As Short = 33
    Public Const kCylinderClass As Short = 35
    Public Const kCanOpenConfig As Short = 36
    Public Const kNORROLIXCanConfig As Short = 37
    Public Const kXIOSConfig As Short = 38
    Public Const kCommonOutputConfig As Short = 39
    Public Const kDOCollConfig As Short = 40
    Public Const kMVC01_3G_Config As Short = 41
    Public Const kDataLoggerNumber As Short = 42
    Public Const kEcuTest As Short = 43
    Public Const kDashBoard As Short = 44
    Public Const kDC10_4Q_Config As Short = 45
    Public Const kSensorMonitoring As Short = 46
    Public Const kOmdSensorMemory As Short = 47
    Public Const kPlcEditor As Short = 48
    Public Const kStG_EC_Config As Short = 49
    Public Const keBike_Config As Short = 50
    Public Const kPickupOscilloscope As Short = 51
    Public Const kIgnitionCoils As Short = 52
    Public Const kGMCU_II_Config As Integer = 53
    Public Const kDBViewer As Short = 54
    Public Const kHPCV_Config As Short = 55
    Public Const kDC11_II_Config As Short = 56
    Public Const kGraphOsciNumber As Short = 57
    Public Const kAdjustEngineOpTime As Short = 58
    '---------------------------------------
    ' kxxxIndex - 3D Maps index
    '---------------------------------------
    Public Const k3DEditMapIndex As Short = 0
    Public Const k3DMeasMapIndex As Short = 1
    '---------------------------------------
    ' kxxxIndex - Curves ind
    '---------------------------------------
    Public Const kEditCurveIndex As Short = 0
    Public Const kMeasCurveIndex As Short = 1
    '---------------------------------------
    ' Parameterlisten
    '---------------------------------------
    Public Const kNumberListIndex As Short = 0
    Public Const kNameListIndex As Short = 1
    Public Const kValueListIndex As Short = 2
    Public Const kUnitListIndex As Short = 3
    Public Const kRangeListIndex As Short = 4
    Public Const kLevelListIndex As Short = 5
    '---------------------------------------
    '   Enum for colors
    '---------------------------------------
    Public Enum eColors
        LimeGreen = 0
        Gray
    End Enum
    '---------------------------------------
    ' Dark color screen new style
    '---------------------------------------
    Public kDarkColor0 As Color = Color.Yellow
    Public kDarkColor1 As Color = Color.Cyan
    Public kDarkColor2 As Color = Color.Lime
    Public kDarkColor3 As Color = Color.White
    Public kDarkColor4 As Color = Color.Red
    Public kDarkColor5 As Color = Color.Blue
    Public kDarkColor6 As Color = Color.Magenta
    '---------------------------------------
    ' Dark color old
    '---------------------------------------
    Public Const kDarkColor7 As Integer = &H800080  'Color.Purple
    Public Const kDarkColor8 As Integer = &HC0C0C0  'Color.Silver
    Public Const kDarkColor9 As Integer = &H80FF    'Color.Tomato
    Public Const kDarkColor10 As Integer = 154899
    Public Const kDarkColor11 As Integer = 16611700
    Public Const kDarkColor12 As Integer = 245365
    Public Const kDarkColor13 As Integer = 8388790
    Public Const kDarkColor14 As Integer = 505080
    Public Const kDarkColor15 As Short = &HC0S      'Color.DarkRed
    Public Const kDarkColor16 As Integer = 3302310
    Public Const kDarkColor17 As Integer = 909500
    Public Const kDarkColor18 As Integer = &H808000 'Color.Teal
    Public Const kDarkColor19 As Integer = 16711900
    '---------------------------------------
    ' Bright color old
    '---------------------------------------
    Public kBrightColor0 As Color = Color.Black
    Public kBrightColor1 As Color = Color.Red
    Public kBrightColor2 As Color = Color.Blue
    Public Const kBrightColor3 As Integer = 32768   'Color.Green
    Public Const kBrightColor4 As Integer = 65535   'Color.Yellow
    Public Const kBrightColor5 As Integer = 8388672
    Public Const kBrightColor6 As Integer = 65280   'Color.Lime
    Public Const kBrightColor7 As Integer = 16776960 'Color.Aqua
    Public Const kBrightColor8 As Integer = 16711935 'Color.Fuchsia
    Public Const kBrightColor9 As Integer = 33023   'Color.Tomato
    Public Const kBrightColor10 As Integer = 8388736 'Color.Purple
    Public Const kBrightColor11 As Short = &HC0S    'Color.DarkRed
    Public Const kBrightColor12 As Integer = 5005000
    Public Const kBrightColor13 As Integer = 50050
    Public Const kBrightColor14 As Integer = 9998600
    Public Const kBrightColor15 As Integer = 505080
    Public Const kBrightColor16 As Short = 9299
    Public Const kBrightColor17 As Integer = 32896
    Public Const kBrightColor18 As Integer = 16711900
    Public Const kBrightColor19 As Integer = 16611700
    '---------------------------------------
    ' Printer color
    '---------------------------------------
    Public kPrintColor0 As Color = Color.Magenta
    Public kPrintColor1 As Color = Color.Cyan
    Public kPrintColor2 As Color = Color.Lime
    Public kPrintColor3 As Color = Color.Black
    Public kPrintColor4 As Color = Color.Red
    Public kPrintColor5 As Color = Color.Blue
    Public Const kPrintColor6 As Integer = 8421504
    Public kPrintColor7 As Color = Color.Yellow
    Public Const kPrintColor8 As Integer = 12632256
    Public Const kPrintColor9 As Integer = 33023
    Public Const kPrintColor10 As Integer = 8388736
    Public Const kPrintColor11 As Integer = 16711900
    Public Const kPrintColor12 As Integer = 16611700
    Public Const kPrintColor13 As Integer = 9998600
    Public Const kPrintColor14 As Integer = 5005000
    Public Const kPrintColor15 As Integer = 50050
    Public Const kPrintColor16 As Short = &HC0S
    Public Const kPrintColor17 As Short = 9299
    Public Const kPrintColor18 As Integer = 32896
    Public Const kPrintColor19 As Integer = 8388672
    '---------------------------------------
    ' Curve color
    '---------------------------------------
    Public lCurveColor(20) As Integer
    Public lCurvePrintColor(20) As Integer
    '---------------------------------------
    ' kSearchXXX - search type
    '---------------------------------------
    Public Const kSearchAll As Short = 1
    Public Const kSearchBit As Short = 2
    Public Const kSearchError As Short = 4
    '---------------------------------------
    ' kXXXChanType - channel type
    '---------------------------------------
    Public Const kHardwareType As Short = 0
    Public Const kADChanType As Short = 0S
    Public Const kPWMChanType As Short = 1S
    Public Const kNORROLIX_CAN_PEChanType As Short = 2S
    Public Const kCust_ProtType As Short = 3S
    Public Const kCANopenChanType As Short = 4S
    Public Const kDeviceNetChanType As Short = 5S
    Public Const kModbusChanType As Short = 6S
    Public Const kSAEJ1939ChanType As Short = 7S
    Public Const kNORROLIX_CAN_CMChanType As Short = 8S
    Public Const kNORROLIX_CAN_OwnType As Short = 9S
    Public Const kWAGOType As Short = 10S
    Public Const kDMCChanType As Short = 11S
    Public Const kNORROLIX_CAN_IMChanType As Short = 12S
    Public Const kIceniCANChanType As Short = 13s
    Public Const kNORROLIX_CAN_ALLChanType As Short = 14S
    Public Const kFreqChanType As Short = 15S
    Public Const kModbusTCPChanType As Short = 16S
    Public Const kNorrolixCommChanType As Short = 17S
    Public Const kSNS_NORROLIX_CANChanType As Short = 18S
    Public Const kTypeMaxNum As Short = 18s
    '---------------------------------------
    ' kComOutXXX - result channel type for common output
    '---------------------------------------
    Public Const kComOutAna As Short = 0
    Public Const kComOutPWM As Short = 1
    Public Const kComOutDig As Short = 2
    Public Const kComOutActValve As Short = 3
    Public Const kComOutCurr As Short = 4
    Public Const kComOutMaxType As Short = 4
    '---------------------------------------
    ' kXXXType - hardware type
    '---------------------------------------
    Public Const kDCType As Short = 0S
    Public Const kGCType As Short = 1S
    Public Const kPEType As Short = 2S
    Public Const kIMType As Short = 3S
    Public Const kMCType As Short = 4S
    Public Const kACType As Short = 5S
    Public Const kCMType As Short = 6S
    Public Const kPCType As Short = 7S
    Public Const kALLType As Short = 15S
    Public Const kMaxUsedModuleType As Short = 6S
    Public Const kMaxModuleType As Short = 15S
    '---------------------------------------
    ' lNoOfInputs and lNoOfOutputs
    '---------------------------------------
    Public wGlobalHandOver As Short
    Public lGlobalHandOver As Integer
    '---------------------------------------
    ' used only for parameter list
    '---------------------------------------
    Public vGlobalHandOver As Object
    Public fGlobalHandOver1 As Double       'used for (de)fine function, OK
    Public fGlobalHandOver2 As Double       'used for (de)fine function, OK
    '---------------------------------------
    ' Common return code to last goed call
    '---------------------------------------
    Public wGlobalReturnValue As Short      '=kCommOk at least with data manager
    Public Const kCMParamSetEnable As Short = 25971S
    Public Const kCMParamSetStart As Short = 29800S
    '---------------------------------------
    ' define for record max
    '---------------------------------------
    Public Const kMaxRecFileSize As Integer = 2147480000
    Public Const kRecTitleSize As Short = 1000s
    Public Const kRecLineSize As Short = 300S
    Public Const kRecLineSizeBin As Short = 88
    Public Const kMaxRecNum As Integer = 17895600
    Public Const kMaxRecNumBin As Integer = 25565200
    Public Const kRecMaxCommentLenght As Integer = 400
    Public Const kCSSLoggingTelMax As Integer = 9
    Public Const kCountParametersForCss As Integer = 36
    Public Const kRecDataCommitChunkSize As Integer = 5000
    Public Const kRecentNorrolixFileCount As Integer = 10
    '-----------------------------------------------------
    ' defintion of number of modules.
    '-----------------------------------------------------
    Public wComInitCount As Short   'Quantity of tries to connect at start of program
    Public wAktLevel As Short       'Actual qualification level
    Public wDisplayLevel As Short   'Actual qualification level for list filter
    Public sPrinter As PrinterStruct
    Public wSerialDate As Double
    Public wSerialNumber As Double
    Public lMeasUpdateIndex As Integer
    Public lParamMeasUpdateIndex As Integer
    '########################################################
    '   Identifikation des Produktes
    '########################################################
    Public sProperties As SystemPropertyStruct

    '########################################################
    ' register String
    '########################################################
    Public sCustomerParamPath As String
    Public sLastVersionPath As String

    '########################################################
    '   Struktur für Einstellungen
    '########################################################
    Public sMVCNumber As sMVC_parnumber
    Public sMVCurrentNumber As sMVCurrent_parnumber
    Public oSensorMonitorNumber As colSensorMonitorParNumbers
    Public sRTCNumber As sRTC_parnumber
    Public sTheseusNumber As sTheseus_parnumber
    Public sVCPNumber As sVCP_parnumber
    Public sAdjustNumber As sAdjust_parnumber
    Public sClickTest As ClickTestType
    Public sClickTestExt() As ClickTestType
    Public sFeedbackChannel As FeedbackChanneType

    Public sListPar As List(Of ListParStruct)
    Public sNotExistPar() As String
    Public bLoadParamsInProgress As Boolean

    Public wRTCType As Short
    '*************************************
    ' Struktur für Einstellungen
    '*************************************
    Public sRTC As sRTCType_Type

    '---------------------------------------
    ' Function for System
    '---------------------------------------
    Public Declare Sub Sleep Lib "kernel32" Alias "Sleep" _
           (ByVal dwMilliseconds As Integer)

    Public sHelpFile As String
    Public sManualFile As String
    Public lHTMLHelpHwnd As Integer

    Public bCommStartSuccess As Boolean

    Public sCommPort() As ComPortStruct     'physical active com ports on the system
    Public wCommPortCount As Short
    Public bNewUnknowVersion As Boolean     '   Erkanntes Modulkmuster etc.

    Public wWndHeadingHeight As Short       'Indent for screen (left)
    Public wWndHeadingWidth As Short        'Indent for screen (lower)

    '---------------------------------------
    ' Programm parameter
    '---------------------------------------
    'string for selecting a parameter data set file (load, close)
    Public sOpenConfigFile As String
    Public sCurrentPPFile As String
    Public sTempNorrolixFile As String
    Public bDataSetFileOpen As Boolean
    'string for multiple instance
    Public sInstanceRegKey As String
    Public lMyInstance As Integer
    Public bSaveCurrentData As Boolean
    Public sEngineConfigs As List(Of EngineConfigType)
    Public bEngineConfigInit As Boolean

    'Name des letzten, selektierten Fensters für Hilfe, bekommt einen Wert, wennn während der Laufzeit eines Modal-Fensters(Hilfeaufruf) ein anderes Benutzerfenster aktiv wird
    Public sLastWindowCaption As String
    '   string for remember the hwconfiguration of all connected modul
    Public sHWAccessList As String
    Public wHWAccessLineNum As Short

    Public wGridLines As Short

    Public bBorderStyle As Short
    Public eNextNORROLIXCanModuleType As eNORROLIXCanModuleType
    Public sCommonOutputDestinations() As String    'configured destination dependend on HW type
    '   settings for DataFlash downloading
    Public sDataFlashDownload As DownloadDataFlashType
    '---------------------------------------
    ' boolean variable wether line-zebra-style is used in lists
    '---------------------------------------
    Public bBackColorZebra As Boolean
    Public lBackColorZebra As Integer
    '---------------------------------------
    ' color for parameter with read/write access
    '---------------------------------------
    Public lMeasParamColor As Integer
    Public sChannelTypeInfo As ChannelTypeInfoType 'define the type of Channel Info for various dlg interface (kNo..Info)
    Public wActParamList As eListType
    '---------------------------------------
    ' Standard values for desktop
    '---------------------------------------
    Public sFont As FontStruct
    Public sDesktopFont As FontStruct
    ' other fonts
    Public sFontArial As String
    Public sFontCourier As String
    Public sFontTimesNR As String
    Public sFontMSSansSerif As String

    'Standard values for desktop index value for desktop font or parameter font (ComboBox Position)
    Public iIndexDeskTopFontSize As Integer
    Public iIndexParametersFontSize As Integer

    '   Specification for language
    Public wMaxLanguage As Short
    Public wLanguageIndex As Short
    '   text for language selected
    Public sLanguage() As String
    Public bDoubleOrSingleCharacter As Boolean
    Public sSeparator As String
    'log file for SetParamError, is a small part of logging (.log)
    Public colConfigError As Collection
    Public sDBParNames As String
    Public bDBParNamesAvailable As Boolean
    Public bTranslationRequested As Boolean
    Public bTranslateParNames As Boolean
    Public bEditParNamesRequested As Boolean
    Public bEditParNames As Boolean 'make it possible to edit ParameterNamesDescriptions
    '---------------------------------------
    ' Access rights and modes
    '---------------------------------------
    Public bInCommandMode As Boolean
    Public bNORROLIXDevelopment As Boolean
    Public bNORROLIXProduction As Boolean
    Public bNORROLIXEmployee As Boolean
    Public bNORROLIXRepresentative As Boolean
    Public bDRALERIA_DBLevel1 As Boolean
    Public bCheckParams As Boolean
    Public bLowLevelEraseErrorAllowed As Boolean
    Public bCSVImportAllowed As Boolean
    Public wFenneVikCustomer As Short
    Public bWelvaliaDevelopment As Boolean
    Public wDongleAccessMode As Short
    Public bSecondDongleAccessAvailable As Boolean
    Public bEcuTestCan As Boolean
    Public bEcuTestRecordGraphT As Boolean
    Public bEcuTestSaveRecordGraphT As Boolean
    Public bEnableSnapToDefaultButton As Boolean

    Public Structure WaitingStruct

        Public eSubroutine As eWaitingRoutine  'Subroutine for Execute
        Public executedMethode As Func(Of Short)

        Public gfrmWait As frmWaiting
        Public wReturnValue As Short
        Public lBytesForProgressBar As Integer
        Private _sTitle As String
        Public Property sTitle() As String
            '---------------------------------------------
            '   Text um den Kommunikationsstatus anzuzeigen.
            '---------------------------------------------
            Get
                sTitle = _sTitle
            End Get
            Set(
           New_sTitle As String
           )
                _sTitle = New_sTitle
                With gfrmWait
                    .lblTitle.Text = New_sTitle
                    .lblTitle.Refresh()
                End With
            End Set
        End Property
        Public Sub HideForm()
            Dim frmWait As frmWaiting = gfrmWait
            If Not gfrmWait Is Nothing Then
                If gfrmWait.Visible = True Then
                    gfrmWait.Invoke(Sub()
                                        frmWait.Opacity = 0
                                    End Sub)
                End If
            End If
        End Sub
        Public Sub DisplayForm()
            Dim frmWait As frmWaiting = gfrmWait
            If Not gfrmWait Is Nothing Then
                If gfrmWait.Visible = True Then
                    gfrmWait.Invoke(Sub()
                                        frmWait.Opacity = 1
                                    End Sub)
                End If
            End If
        End Sub
        Private _sMessage As String
        Public Property sMessage() As String
            '---------------------------------------------
            '   Text um den Bearbeitungszustand anzuzeigen.
            '---------------------------------------------
            Get
                sMessage = _sMessage
            End Get
            Set(
           New_sMessage As String
           )
                _sMessage = New_sMessage
                With gfrmWait
                    If Not gfrmWait Is Nothing Then
                        .lblMessage.Text = New_sMessage
                        .lblMessage.Refresh()
                    End If
                End With
            End Set
        End Property
        Private _eType As eWaitingType
        Public Property eType() As eWaitingType
            '---------------------------------------------
            '   Art des Fensters anzeigen.
            '---------------------------------------------
            Get
                eType = _eType
            End Get
            Set(
           New_eType As eWaitingType
           )
                _eType = New_eType
                gfrmWait.InitWaiting()
            End Set
        End Property
        Private lCount As Integer
        Public Property lProgressBytesCount() As Integer
            '---------------------------------------------
            'number of bytes for progressBar
            '---------------------------------------------
            Get
                lProgressBytesCount = lCount
            End Get
            Set(
            ByVal New_lProgressBytes As Integer
            )
                lCount = New_lProgressBytes
                If New_lProgressBytes > 0 Then
                    Select Case eType
                        Case eWaitingType.eProgBarOnly, eWaitingType.eMsgAndProgBar
                            If bInCommandMode = False Then
                                gfrmWait.SetProgBarValue()
                            End If
                    End Select
                Else
                    If Not gfrmWait Is Nothing Then
                        gfrmWait.panWaiting.Value = 0
                    End If
                End If
            End Set
        End Property

        Public bSendProgressBar As Boolean     'only one time send to ProgBar the new values for redraw
        Public bReceiveProgressBar As Boolean  'act or last value

        Public bProgressBarResetInhibit As Boolean  'Prevent ProgressBar reset
    End Structure
    Public sWaiting As WaitingStruct
    '---------------------------------------
    ' Problems, configurations, curves and maps
    '---------------------------------------
    Public sProblem() As ProblemStruct
    Public sConfig() As ConfigStruct
    Public sCurve() As CurveStruct
    Public sMap() As MapStruct
    Public wMaxProblemCount As Short
    Public wMaxConfigCount As Short
    Public wMaxCurveCount As Short
    Public wMaxMapCount As Short
    Public sFixedParamNumber As FixedParamNumberStruct
    Public sInOutChannel As InOutChannelStruct
    Public bParametrizing As Boolean
    Public bParamTree As Boolean
    Public sFilter As String
    Public wFilterOption As String
    Public bParamFilterOn As Boolean
    Public bMaskParamFilterOn As Boolean
    Public sParamFilterPattern As String
    '---------------------------------------
    ' Helligkeitsstufen
    '---------------------------------------
    Public bDarkBackground As Boolean      'TRUE -> Vordergrundfarbe: hell
    '---------------------------------------
    ' Profi-Oszi
    '---------------------------------------
    Public wTimeLocalHour As Short
    Public bGraphikMenuCurve As Boolean
    Public bGraphikMenuMeasCurve As Boolean
    Public bGraphikMenuMap As Boolean
    Public bGraphikMenuMeasMap As Boolean
    Public bClickTestCylMenu As Boolean
    Public bClickTestExtended As Boolean

    Public sGraphOptionsT As GraphOptionStruct
    Public sGraphOptionsX As GraphOptionStruct
    Public wLoadScanRate As Short
    Public sRecorderT As RecorderStruct
    Public sRecorderX As RecorderStruct
    Public lRecParamForCurveX As Integer
    Public bRecorderAnimation As Boolean

    Public fErrorTimer As Double
    Public fErrorTimerOld As Double
    Public fErrorTimerCAN As Double
    Public fComTimer As Double
    Public fMeasTimer As Double
    Public fMeasListTimer As Double
    Public fMeasListParamTimer As Double
    Public fGraphTTimer As Double
    Public fGraphXTimer As Double
    Public fGraphOsciTimer As Double
    Public fRecControlTimer As Double
    Public fInjectExamineTimer As Double
    Public fMVCurrentTimer As Double
    Public fIgnitionCoilsTimer As Double
    Public fVCPTimer As Double
    Public fEncryptTimer As Double
    Public fEncryptChangeTime As Double
    Public fDongleCheckTimer As Double
    Public lTimerSet As Integer
    Public fCurveTimer As Double
    Public fMeasCurveTimer As Double
    Public fConfigSwitchTimer As Double
    Public fConfigDigOutTimer As Double
    Public fConfigSensorTimer As Double
    Public fTheseusTimer As Double
    Public fTheseusRTCTimer As Double
    Public fClickTestTimer As Double
    Public fConfigInputsTimer As Double
    Public fConfigCanOpenTimer As Double
    Public fConfigHZMCANTimer As Double
    Public fConfigCommonOutputTimer As Double
    Public fConfigDOCOllTimer As Double
    Public fDashboardTimer As Double
    Public fSensorMonitorTimer As Double
    Public fPlcEditorTimer As Double
    Public fOperationsTimeTimer As Double
    Public bGrafikTActive As Boolean
    Public bGraphT2Active As Boolean
    Public bGrafikXActive As Boolean
    Public bEditMapActive As Boolean
    Public bMeasMapActive As Boolean
    Public bEditCurveActive As Boolean
    Public bMeasCurveActive As Boolean
    Public bFormWaitingActive As Boolean
    Public bCurrentErrorsActive As Boolean
    Public bStoredErrorsActive As Boolean
    Public bOvChangeIndicationActive As Boolean
    Public bMVCActive As Boolean
    Public bTheseusActive As Boolean
    Public bVCPActive As Boolean
    Public bParametrizingActive As Boolean
    Public bInjectExamineActive As Boolean
    Public bMVCurrentActive As Boolean
    Public bChatActive As Boolean
    Public bLoggerActive As Boolean
    Public bInternetCommActive As Boolean
    Public bPasswordActive As Boolean
    Public bOptionsActive As Boolean
    Public bFormConnectingActive As Boolean
    Public bBitCollConfigActive As Boolean
    Public bSensorConfigActive As Boolean
    Public bSwitchConfigActive As Boolean
    Public bConfigDigOutputsActive As Boolean
    Public bAnalogOutConfigActive As Boolean
    Public bPWMOutConfigActive As Boolean
    Public bSessionInfoActive As Boolean
    Public bGrafikRecActive As Boolean
    Public bClickTestActiv As Boolean
    Public bEngineConfigActiv As Boolean
    Public bInputsConfigActive As Boolean
    Public bCylinderClassActive As Boolean
    Public bCanOpenActive As Boolean
    Public bNORROLIXCanActive As Boolean
    Public bXIOSConfigActive As Boolean
    Public bCommonOutputConfigActive As Boolean
    Public bDOCollConfigActive As Boolean
    Public bMVC01_3G_ConfigActive As Boolean
    Public bEcuTestActive As Boolean
    Public bListFilterActive As Boolean
    Public bLoadParamsActiv As Boolean
    Public bCommDebugActiv As Boolean
    Public bMemoryActiv As Boolean
    Public bDataloggerActiv As Boolean
    Public bPlcEditorActiv As Boolean
    Public bDC10_4Q_ConfigActive As Boolean
    Public bSensorMonitoringActive As Boolean
    Public bOmdSensorMemoryActive As Boolean
    Public bStG_EC_ConfigActive As Boolean
    Public bHPCV_ConfigActive As Boolean
    Public bEbike_ConfigActive As Boolean
    Public bGMCU_II_ConfigActive As Boolean
    Public bPickupOscilloscope As Boolean
    Public bIgninitionCoilsActive As Boolean
    Public bDBViewerActive As Boolean
    Public bDC11_II_ConfigActive As Boolean
    Public bOscilloscopeActive As Boolean
    Public bAdjustEngineOpTimeActive As Boolean
    Public bMainLoopActive As Boolean
    Public bModalWindowActive As Boolean
    Public bRestoreWindowActive As Boolean

    Public bMaskOn As Boolean
    Public bMaskSelect As Boolean
    Public bVersionInit As Boolean
    Public bParamsOfflineChanged As Boolean
    Public bParamsOnlineChanged As Boolean
    Public bMeasurementSelected As Boolean
    Public bChangeConnection As Boolean
    Public bClickTestOn As Boolean
    Public bProgramEnd As Boolean
    Public bGraphTHighSpeed As Boolean
    Public bGraphXHighSpeed As Boolean
    Public bGraphOsciHighSpeed As Boolean
    Public bRecorderHighSpeed As Boolean
    Public bInjectExamineHighSpeed As Boolean
    Public bMVCurrentHighSpeed As Boolean
    Public kVCPHighSpeed As Boolean
    Public bParametrizingWindow As Boolean
    '---------------------------------------
    ' to determine, if wrong value is entered
    ' to value of a parameterline
    '---------------------------------------
    Public bParamInInputLineLostFocus As Boolean
    'when sort in parameter list, the Index must influence the SelectedNumber
    Public lSelectedNumber As Integer

    Public bTryChangeBaudrate As Boolean
    Public bTryChangeTimeOut As Boolean
    Public bHandprogrammerComm As Boolean

    Public bExeOrDevelopment As Boolean
    Public bMsgBoxActive As Boolean
    Public bMsgBoxMainTimer As Boolean
    Public bUpdateMeasurements As Boolean
    Public bMeasurementsEmpty As Boolean
    Public bListColumnHeaders As Boolean

    Public bAutoConnect As Boolean
    Public bSlowGraphInBackground As Boolean
    Public bLoadWindowPos As Boolean
    Public bWindowsHooksEnabled As Boolean

    Public blnParamsCoded As Boolean        'Daten wurden mit kEncrypt Schlüssel verschlüsselt.
    '--------------------------------------------------------------------------------------------
    Public Structure MONITORINFO
        Dim cbSize As Integer
        Dim rcMonitor As RECT
        Dim rcWork As RECT
        Dim dwFlags As Integer
    End Structure
    '--------------------------------------------------------------------------------------------
    '   In Options Dialogbox werden entsprechende Einträge in mhs.ini Datei und Registry erstellt
    '--------------------------------------------------------------------------------------------
    Public bGraphCrosshairCurrentValue As Boolean
    Public bSaveCPUPower As Boolean

    Public Structure MSGBOXPARAMS
        Dim cbSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpszText As String
        Dim lpszCaption As String
        Dim dwStyle As Integer
        Dim lpszIcon As Integer
        Dim dwContextHelpId As Integer
        Dim lpfnMsgBoxCallback As Integer
        Dim dwLanguageId As Integer
    End Structure

    Public Function MessageBoxEx(ByVal hwnd As Integer, ByVal lpText As String, ByVal lpCaption As String,
            ByVal uType As Integer, ByVal wLanguageId As Integer) As Integer
        ' uType: buttons (low 4 bits), icon (&H10 error, &H20 question, &H30 warning, &H40 information)
        ' and default button (&H100 second, &H200 third). Returns the button pressed (IDOK 1 ...
        ' IDNO 7, the values DialogResult has too).
        Dim eIcon As System.Windows.Forms.MessageBoxIcon
        Select Case uType And &HF0
            Case &H10 : eIcon = System.Windows.Forms.MessageBoxIcon.Error
            Case &H20 : eIcon = System.Windows.Forms.MessageBoxIcon.Question
            Case &H30 : eIcon = System.Windows.Forms.MessageBoxIcon.Warning
            Case &H40 : eIcon = System.Windows.Forms.MessageBoxIcon.Information
            Case Else : eIcon = System.Windows.Forms.MessageBoxIcon.None
        End Select
        Dim eDefault As System.Windows.Forms.MessageBoxDefaultButton
        Select Case uType And &HF00
            Case &H100 : eDefault = System.Windows.Forms.MessageBoxDefaultButton.Button2
            Case &H200 : eDefault = System.Windows.Forms.MessageBoxDefaultButton.Button3
            Case Else : eDefault = System.Windows.Forms.MessageBoxDefaultButton.Button1
        End Select
        Dim oOwner As System.Windows.Forms.Control = WindowFromHandle(hwnd)
        If oOwner IsNot Nothing Then oOwner = oOwner.FindForm
        Return System.Windows.Forms.MessageBox.Show(oOwner, lpText, lpCaption, CType(uType And &HF, System.Windows.Forms.MessageBoxButtons), eIcon, eDefault)
    End Function
    '---------------------------------------
    '   100% Break Down Error
    '---------------------------------------
    Public bProgLoadErr As Boolean
    Public bEraseProgrammInGov As Boolean
    Public bInitCommunication As Boolean
    Public bBitParamsInClearText As Boolean

    Public Structure MonitorType
        Dim hMonitor As Integer
        Dim MI As MONITORINFO
    End Structure
    Public sMonitors() As MonitorType
    '--------------------------------------------------------------------------------------------
    '   In Kunden.ini wird die Information eingetragen: lAndrückkraft=0(metrisch) oder =1(anglo-amer.)
    '--------------------------------------------------------------------------------------------
    Public bParamUnitAngloAmerican As Boolean
    Public bInitMenuBar As Boolean          'init HwAccess boolean
    Public bMenuBar24Or16 As Boolean
    Public bXIOS_ConfigAvailable As Boolean
    Public bMVC01_3G_ConfigAvailable As Boolean
    Public bDC10_4Q_ConfigAvailable As Boolean
    Public beBike_ConfigAvailable As Boolean
    Public bStG_EC_ConfigAvailable As Boolean
    Public bHPCV_ConfigAvailable As Boolean
    Public bGMCU_II_ConfigAvailable As Boolean
    Public bDC11_II_ConfigAvailable As Boolean
    Public bPortConfigAvailable As Boolean
    Public bShowNews As Boolean
    Public bDBViewerInvokeExternal As Boolean

    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Function GetCursorPos(ByRef lpPoint As POINTAPI) As Integer
        lpPoint.X = System.Windows.Forms.Cursor.Position.X
        lpPoint.Y = System.Windows.Forms.Cursor.Position.Y
        Return 1
    End Function
    Public Declare Function PtInRect Lib "user32" Alias "PtInRect" (ByRef lpRect As RECT, ByVal X As Integer, ByVal Y As Integer) As Integer
    Public Declare Function ScreenToClient Lib "user32" Alias "ScreenToClient" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    Public Function GetFocus() As Integer
        ' The handle of the control with the keyboard focus: the active controls down from the active (MDI child) form.
        Dim oControl As System.Windows.Forms.Control = System.Windows.Forms.Form.ActiveForm
        If oControl IsNot Nothing AndAlso CType(oControl, System.Windows.Forms.Form).ActiveMdiChild IsNot Nothing Then oControl = CType(oControl, System.Windows.Forms.Form).ActiveMdiChild
        Do While TypeOf oControl Is System.Windows.Forms.ContainerControl AndAlso CType(oControl, System.Windows.Forms.ContainerControl).ActiveControl IsNot Nothing
            oControl = CType(oControl, System.Windows.Forms.ContainerControl).ActiveControl
        Loop
        Return If(oControl Is Nothing, 0, oControl.Handle.ToInt32)
    End Function

    Public bListFilterRow As Boolean
    Public bCommonListFilter As Boolean

    Private bIsDemoVersion As Boolean
    Public Property bDemoVersion() As Boolean
        '---------------------------------------------
        '   new public property to decide if this parameter set is demo verson
        '---------------------------------------------
        Get
            Return bIsDemoVersion
        End Get
        Set(
        ByVal sender As Boolean
        )
            bIsDemoVersion = sender
            WinDashboard.Dashboard.[Global].bDemoVersion = sender
        End Set
    End Property

    Public bDigIOLogicalMode As Boolean

    '*********************************************************************
    ' Digital Ausgang Definition für CanConfig
    '*********************************************************************
    Public frmDOColl() As frmConfigDOColl
    Public bActiveDOColl() As Boolean
    Public wAnzDOColl As Integer
    Public wActDOColl As Integer
    Public sHWIdent As HWIdentStruct
    Public fF5Timer As Double
    Public bStartF5Task As Boolean
    '**********************************************************************
    ' Update Dialog Config
    '**********************************************************************
    Public sUpdateURL As String
    Public sListUpdateURLs As String() = Nothing
    Public wUpdateDelay As Integer

    'Windows time zone
    Public sTimeZoneSys As String = System.TimeZone.CurrentTimeZone.StandardName

    Public sRecentNorrolixFiles As List(Of String) = New List(Of String)
    Public sReferenceToSeriesTerms() As String = {"prev", "mavg", "filter"}
    '---------------------------------------
    ' File dialogs, baudrates and descriptions
    '---------------------------------------
    Public sFileDlg(41) As FileDlgStruct
    Public lBaudField(9) As Integer
    Public colParValDescription As New Collection
    Public oTmpFolderAndFilename As New Dictionary(Of Integer, String())
    Public bNoDongle As Boolean = True
    '---------------------------------------
    ' Error bits and masks
    '---------------------------------------
    Public sErrorBitsDict As New Dictionary(Of Integer, String())
    Public sErrorNumbersDict As New Dictionary(Of Integer, Integer)
    Public sErrorMaskBitsDict As New Dictionary(Of Integer, String())
    Public sErrorMaskNumbersDict As New Dictionary(Of Integer, Integer)
    Public bPackagerSecurePIN As Boolean = False
    '---------------------------------------
    ' Window instances
    '---------------------------------------
    Public frmLvwListe(3) As frmSevList
    Public frm3DMap(1) As frmMap
    Public frm2DCurve(1) As frmCurve
    Public frmLangEdit(1) As frmLanguageEditor
    Public frmDAConfig(1) As frmConfigOutputs
    '---------------------------------------
    ' Images
    '---------------------------------------
    Public myCrosses As New Dictionary(Of eColors, Bitmap)
    Public myCheckMarks As New Dictionary(Of eColors, Bitmap)
    Public picLED(7) As Bitmap
    Public myLEDs As New Dictionary(Of String, Bitmap)
    Public sLEDInfo(,) As Object = {{Color.Red, Color.LightCoral, "red"},
                                    {Color.Gold, Color.Yellow, "yellow"},
                                    {Color.LimeGreen, Color.GreenYellow, "green"},
                                    {Color.DarkGreen, Color.DarkGray, "DarkGreen"},
                                    {Color.Gray, Color.LightGray, "gray"},
                                    {Color.FromArgb(197, 164, 141), Color.RosyBrown, "brown"},
                                    {Color.RoyalBlue, Color.Aqua, "blue"},
                                    {Color.DarkGray, Color.DarkKhaki, "DarkYellow"}}
    Public sDashbordFileInfo As New HwParameters.ConfigPackager

    Public Function GetWinMsTimer() As Integer

        Return (DateTime.Now.Ticks / TimeSpan.TicksPerMillisecond) And Integer.MaxValue
    End Function
    Public Function Timer() As Double
        Dim startOf2011 As New DateTime(634294368000000000) ' 1/1/2011 midnight.
        Dim timeSince2011 As New TimeSpan(DateTime.Now.Ticks - startOf2011.Ticks)
        Timer = timeSince2011.TotalSeconds
    End Function
    Public Function UnixToDate(ByVal dblSec As Double) As Date
        UnixToDate = DateTimeOffset.FromUnixTimeSeconds(dblSec).DateTime
    End Function
    Public Function DateToUnix(ByVal xDate As Date) As Double
        Return (xDate.Subtract(New Date(1970, 1, 1, 0, 0, 0))).TotalSeconds
    End Function

    '---------------------------------------
    ' Table names of the record database
    '---------------------------------------
    Public Class DatabaseTable
        Public Shared ReadOnly Property RecordParams As String = "RecordParams"
        Public Shared ReadOnly Property RecordInfo As String = "RecordInfo"
        Public Shared ReadOnly Property RecordData As String = "RecordData"
        Public Shared ReadOnly Property RecordAnnotation As String = "RecordAnnotation"
        Public Shared ReadOnly Property DataBaseInfo As String = "DataBaseInfo"
        Public Shared ReadOnly Property ViewInfo As String = "ViewInfo"
        Public Shared ReadOnly Property ViewData As String = "ViewData"
    End Class

    Public Structure RecorderStruct
        Dim wRecCount As Short
        Dim wRecSelect As Short
        <VBFixedArray(20)> Dim fParMin() As Double
        <VBFixedArray(20)> Dim fParMax() As Double
        <VBFixedArray(20)> Dim sFormat() As String
        Dim sInfo() As RecorderInfoStruct
        Public Sub Initialize()
            ReDim fParMin(20)
            ReDim fParMax(20)
            ReDim sFormat(20)
        End Sub
    End Structure

    Public Structure InOutChannelStruct
        Dim wMaxCustomerCount As Short
        Dim sCustomerTab() As String
        Dim wMaxCommonOutput As Short
        Dim wMaxCommonOutputCount As Short
        Dim lCommonOutputFirstAssign As Integer
        Dim lCommonOutputFirstValue As Integer
        Dim lCommonOutputFirstDestination As Integer
        Dim wMaxCollection As Short
        Dim wMaxCollectionCount As Short
        Dim lCollectionFirstValue As Integer
        Dim lCollectionFirstAssign As Integer
        Dim wMaxFuelSetpList As Integer
        Dim wSpeedGovFuelSetpList() As Integer
        Dim wMaxDigitalIn As Short
        Dim wMaxDigitalInCount As Short
        Dim wMaxSwitchInCount As Short
        Dim sSwitchNumberRange() As NumberPairStruct
        Dim wMaxDigitalOut As Short
        Dim wMaxDigitalOutCount As Short
        Dim wMaxCurrOutCount As Integer
        Dim sDigitalOutNumberRange As NumberPairStruct
        Dim wMaxLogicalOperands As Short
        Dim lDigitalOutOutputStart As Integer
        Dim lDigitalOutLogicalStart As Integer
        Dim lDigitalOutMaskStart As Integer
        Dim lDigitalOutPriorStart As Integer
        Dim fDigitalOutExist() As Boolean
        Dim bDigitalOutInit As Boolean
        Dim sADSensorNumberRange As NumberPairStruct
        Dim sTempSensorNumberRange As NumberPairStruct
        Dim sPWMSensorNumberRange As NumberPairStruct
        Dim sFreqSensorNumberRange As NumberPairStruct
        Dim bAssignChannelToSensor As Boolean
        Dim wMaxAnalogIn As Short
        Dim wMaxAnalogInCount As Short
        Dim lAnalogInTab() As Integer
        Dim lCanTelAnalogInUsed As Integer
        Dim wMaxTempIn As Short
        Dim wMaxTempInCount As Short
        Dim lTempInTab() As Integer
        Dim lCanTelTempInUsed As Integer
        Dim wMaxPWMIn As Short
        Dim wMaxPWMInCount As Short
        Dim lPWMInTab() As Integer
        Dim lPWMInTabFilter() As Integer
        Dim lCanTelPWMInUsed As Integer
        Dim wMaxFreqIn As Short
        Dim wMaxFreqInCount As Short
        Dim lFreqInTab() As Integer
        Dim lCanTelFreqInUsed As Integer
        Dim wMaxAnalogOut As Short
        Dim wMaxAnalogOutCount As Short
        Dim lAnalogOutTab() As Integer
        Dim wMaxCurrentOut As Short
        Dim wMaxCurrentOutCount As Short
        Dim lCurrentOutTab() As Integer
        Dim wMaxPWMOut As Short
        Dim wMaxPWMOutCount As Short
        Dim lPWMOutTab() As Integer
        Dim wMaxPWMOutFrequency As Short
        Dim lPWMOutFrequencyTab() As Integer
        Dim wMaxCanDigitalOut As Short
        Dim wMaxCanDigitalOutCount As Short
        Dim sCanDigitalOutNumberRange As NumberPairStruct
        Dim wMaxCanLogicalOperands As Short
        Dim lCanDigitalOutOutputStart As Integer
        Dim lCanDigitalOutLogicalStart As Integer
        Dim lCanDigitalOutMaskStart As Integer
        Dim lCanDigitalOutPriorStart As Integer
        Dim bCanDigitalOutExist() As Boolean
        Dim bCanDigitalOutputs As Boolean
        Dim wCanMaxAnalogOut As Short
        Dim wCanMaxAnalogOutCount As Short
        Dim lCanAnalogOutTab() As Integer
        Dim wCanMaxPWMOut As Short
        Dim wCanMaxPWMOutCount As Short
        Dim lCanPWMOutTab() As Integer
        Dim wMaxSensorCount As Short
        Dim sSensorTab() As SensorStruct
        Dim wMaxAnalogSensorCount As Short
        Dim sAnalogSensorTab() As SensorStruct
        Dim wMaxTempSensorCount As Short
        Dim sTempSensorTab() As SensorStruct
        Dim wMaxPWMSensorCount As Short
        Dim sPWMSensorTab() As SensorStruct
        Dim lLinearCurveNr() As Integer
        Dim lTCLinearCurveNr() As Integer
        Dim lADCLinearCurveNr() As Integer
        Dim lADCLinearCurveAssign() As Integer
        Dim wMaxBitCollNumber As Short
        Dim lBitCollValueParam As Integer
        Dim lBitCollAssignParam As Integer
        Dim lBitCollParamSign As Integer
        Dim bHZMCANInit As Boolean
        Dim bNORROLIXCanNodeNoBySwitches As Boolean
        Dim lCanStartTimeOutDelay As Integer
        Dim lCanMyNodeNumber As Integer
        Dim lCanTxBufferStateNumber As Integer
        Dim lCanRxBufferStateNumber As Integer
        Dim lCanRxTimeoutNumber As Integer
        Dim lCanTypeMismatchNumber As Integer
        <VBFixedArray(2)> Dim sCanCtrl() As CanCtrlStruct
        <VBFixedArray(15)> Dim lCanNodeState31to16() As Integer
        <VBFixedArray(15)> Dim lCanNodeState15to01() As Integer
        <VBFixedArray(15)> Dim lCanActiveNumber() As Integer
        Dim lCanPENumber As Integer
        Dim lCanPEType As Integer
        Dim lCanPETypeMeas As Integer
        Dim lCanPEErrorNumber As Integer
        Dim lCanPEModulesMax As Integer
        Dim lCanPEModulesMaxType As Integer
        Dim lPESendRate As Integer
        Dim lCanErrorMaskPEModul As Integer
        Dim lCanEcyParPEModul As Integer
        Dim lCanActuatorError As Integer
        Dim lCanActuatorErrorMask As Integer
        Dim lPEOutOn() As Integer
        Dim wMaxNorrolixCanCMSensorCount As Integer
        Dim wMaxNorrolixCanCMSwitchCount As Integer
        Dim lCanCMNumber As Integer
        Dim wMaxNorrolixCanIMSensorCount As Integer
        Dim wMaxNorrolixCanIMSwitchCount As Integer
        Dim lCanIMNumber As Integer
        Dim lCanACNumber As Integer
        Dim lCanACType As Integer
        Dim lCanACErrorNumber As Integer
        Dim lCanACModulesMax As Integer
        Dim lCanACModulesMaxType As Integer
        Dim lCanErrorMaskACModul As Integer
        Dim lCanEcyParACModul As Integer
        Dim wMaxNorrolixCanACSensorCount As Short
        Dim wMaxNorrolixCanACSwitchCount As Short
        Dim wMaxNorrolixCanDCSensorCount As Short
        Dim wMaxNorrolixCanDCSwitchCount As Short
        Dim lCanDCNumber As Integer
        Dim lCanMCNumber As Integer
        Dim lCanAllSendSpeed As Integer
        Dim lCanAllGetSpeed As Integer
        Dim lCanAllUseSpeed As Integer
        Dim lCanAllSendPower As Integer
        Dim lCanAllGetPower As Integer
        Dim lCanAllUsePower As Integer
        Dim lCanAllSendACErrorStatus As Integer
        Dim lCanAllGetACErrorStatus As Integer
        Dim lCanAllSendStatus As Integer
        Dim lCanAllGetStatus As Integer
        Dim lCanAllSendSpeedSetp As Integer
        Dim lCanAllGetSpeedSetp As Integer
        Dim lCanAllUseSpeedSetp As Integer
        Dim lCanAllSendBoost As Integer
        Dim lCanAllGetBoost As Integer
        Dim lCanAllAssignBoost As Integer
        Dim lCanAllSendExhaustTemp As Integer
        Dim lCanAllGetExhaustTemp As Integer
        Dim lCanAllAssignExhaustTemp As Integer
        Dim lCanAllExhaustTempMax As Integer
        Dim lCanAllSendFuel As Integer
        Dim lCanAllFuel As Integer
        Dim lCanAllGetFuel As Integer
        Dim lCanAllAssignFuel As Integer
        Dim lCanAllSendAutoReset As Integer
        Dim lCanAllSendErrorReset As Integer
        Dim lCANopenActiveNumber As Integer
        Dim bCANopenInit As Boolean
        Dim wMaxCANopenSensorCount As Short
        Dim wMaxCANopenSwitchCount As Short
        Dim lCANopenMaxLevel As Integer
        Dim lCANopenNodeNo As Integer
        Dim lCANopenTimeOutDelay As Integer
        Dim lCANopenBaudrate As Integer
        Dim lCANopenHBeatConsTime As Integer
        Dim lCANopenHBeatProdTime As Integer
        Dim lCANopenID_HBeatCons As Integer
        Dim lCANopenID_HBeatProd As Integer
        Dim lCANopenGuardingTime As Integer
        Dim lCANopenLifeTimeFactor As Integer
        Dim lCANopenPartnerNodeNo As Integer
        Dim lCANopenEMCYOn As Integer
        Dim lCANopenEMCYInhibitTime As Integer
        Dim lCANopenID_EMCYProd As Integer
        Dim lCANopenID_SYNCCons As Integer
        Dim lCANopenID_ClientSDO As Integer
        Dim lCANopenID_ServerSDO As Integer
        Dim lCANopenRPDOOn As Integer
        Dim lCANopenRPDOID As Integer
        Dim lCANopenRPDOEvtTim As Integer
        Dim lCANopenTPDOOn As Integer
        Dim lCANopenTPDOID As Integer
        Dim lCANopenTPDOTxType As Integer
        Dim lCANopenTPDOEvtTim As Integer
        Dim lCANopenTPDOInhTim As Integer
        Dim lCANopenTPDOAssign As Integer
        Dim lCANopenTPDOHyst As Integer
        Dim lCANopenStatusFirst As Integer
        Dim lCANopenRPDOTelLen As Integer
        Dim lCANopenTPDOTelLen As Integer
        Dim bCANopenRPDOSwitch As Boolean
        Dim bCANopenRPDOSensor As Boolean
        Dim lMBActiveNumber As Integer
        Dim wMaxModbusSensorCount As Short
        Dim wMaxModbusSwitchCount As Short
        Dim lMBTCPActiveNumber As Long
        Dim wMaxModbusTCPSensorCount As Integer
        Dim wMaxModbusTCPSwitchCount As Integer
        Dim lDNActiveNumber As Integer
        Dim wMaxDeviceNetSensorCount As Short
        Dim wMaxDeviceNetSwitchCount As Short
        Dim wMaxNorrolixCommSensorCount As Integer
        Dim wMaxNorrolixCommSwitchCount As Integer
        Dim lWagoActiveNumber As Integer
        Dim wMaxWagoSensorCount As Short
        Dim wMaxWagoSwitchCount As Short
        Dim wMaxWagoAnalogOutCount As Short
        Dim wMaxWagoDigitalOutCount As Short
        Dim lSAEActiveNumber As Integer
        Dim lDMCActiveNumber As Integer
        Dim lIceniActiveNumber As Integer
        Dim wMaxIceniSensorCount As Short
        Dim wMaxIceniSwitchCount As Short
        Dim wMaxIceniAnalogOutCount As Short
        Dim wMaxIceniDigitalOutCount As Short
        Dim bSwitchOverPE As Boolean
        Dim bSwitchOverAI As Boolean
        Dim bCanPENodes As Boolean
        Dim bSwitchOverComm As Boolean
        Dim bErrorWordOrBit As Boolean
        Public Sub Initialize()
            ReDim sCanCtrl(2)
            ReDim lCanNodeState31to16(15)
            ReDim lCanNodeState15to01(15)
            ReDim lCanActiveNumber(15)
        End Sub
    End Structure

    Public Structure SystemPropertyStruct
        Dim bBootloader As Boolean
        Dim bAutoResetPossible As Boolean
        Dim bBasisSoftware As Boolean
        Dim bHardwareTest As Boolean
        Dim bSerialNumber As Boolean
        Dim bClearOperatingData As Boolean
        Dim bSetpointAdjustAvailable As Boolean
        Dim bEFIType As Boolean
        Dim bGeneratorType As Boolean
        Dim bAcceptanceCodeRequired As Boolean
        Dim bPortConfigurationVariable As Boolean
        Dim bNorrolixCanOwnType As Boolean
        Dim bClickTestAvailable As Boolean
        Dim bActuatorAdjustAvailable As Boolean
        Dim sSystemName As String           'Steuergeraetetype
        Dim sSoftwareVersionName As String  'Platform, OS types and native versions
        Dim sSwVersion As SW_VersionStruct
        Dim sHwSwVersion As String
        Dim eProcessor As eProcTypes
        Dim eProcessorFamily As eProcFamilyTypes
        Dim eHwPlatform As ePlatformTypes
        <VBFixedArray(3)> Dim lHWAccessType() As Integer
        Dim bUnitConfig As Boolean
        Dim eNORROLIXCanModule As eNORROLIXCanModuleType
        Dim wNORROLIXCanModuleTypeNo As Short
        Public Sub Initialize()
            ReDim lHWAccessType(3)
        End Sub
    End Structure

    Public Structure HWIdentStruct
        Dim lSerialDateYearMonth As Integer
        Dim lSerialNumber As Integer
        <VBFixedArray(5)> Dim lSerialPart() As Integer
        Dim lBoardDateYear As Integer
        Dim lBoardDateWeek As Integer
        Dim lBoardNumber As Integer
        Dim sHWConfigResList As Kommunikation.HWConfigStruct
        Dim llLMBIdentNumber As Long
        Dim bLMBIdentAvailable As Boolean
        Dim bMacAdressAvailable As Boolean
        Dim bMacAddress(,) As Byte
        Public Sub Initialize()
            ReDim lSerialPart(5)
            sHWConfigResList.Initialize()
        End Sub
    End Structure

    Public Structure sMVC_parnumber
        <VBFixedArray(1)> Dim lDeliveryBegin() As Integer
        <VBFixedArray(1)> Dim lDeliveryPeriod() As Integer
        Dim lFuelQuantity As Integer
        Dim lSpeed As Integer
        <VBFixedArray(1)> Dim lFlyTime() As Integer
        <VBFixedArray(1)> Dim lError() As Integer
        <VBFixedArray(1)> Dim lErrorCode() As Integer
        <VBFixedArray(1)> Dim lBeginCorr() As Integer
        <VBFixedArray(1)> Dim lPeriodCorr() As Integer
        Dim lCorrX As Integer
        Dim lCorrY As Integer
        <VBFixedArray(1)> Dim lBeginCorrPar() As Integer
        Dim lBeginCorrOn As Integer
        <VBFixedArray(1)> Dim lPeriodCorrPar() As Integer
        Dim lPeriodCorrOn As Integer
        <VBFixedArray(1)> Dim lPumpCode() As Integer
        Dim lMaskBankA As Integer
        Dim lMaskBankB As Integer
        Dim lMaskCyl17to20 As Integer
        <VBFixedArray(1)> Dim lMaskOn() As Integer
        Dim lActiveCylBankA As Integer
        Dim lActiveCylBankB As Integer
        Dim lCylinderClassMax As Integer
        Dim lCylBankA As Integer
        Dim lCylBankB As Integer
        Dim lRiseTime As Integer
        Dim bMVCInit As Boolean
        Public Sub Initialize()
            ReDim lDeliveryBegin(1)
            ReDim lDeliveryPeriod(1)
            ReDim lFlyTime(1)
            ReDim lError(1)
            ReDim lErrorCode(1)
            ReDim lBeginCorr(1)
            ReDim lPeriodCorr(1)
            ReDim lBeginCorrPar(1)
            ReDim lPeriodCorrPar(1)
            ReDim lPumpCode(1)
            ReDim lMaskOn(1)
        End Sub
    End Structure

    Public Structure sMVCurrent_parnumber
        <VBFixedArray(1)> Dim lBoostTime() As Integer
        <VBFixedArray(1)> Dim lMeasTime() As Integer
        <VBFixedArray(1)> Dim lBoostCurrent() As Integer
        <VBFixedArray(1)> Dim lHoldCurrent() As Integer
        <VBFixedArray(1)> Dim lBipThreshold() As Integer
        <VBFixedArray(1)> Dim lHoldCurrent2() As Integer
        <VBFixedArray(1)> Dim lHighVoltage() As Integer
        Dim lReloadCurrent As Integer
        Dim lReloadDistanceInjectionToReload As Integer
        Dim lReloadDistanceReloadToInjection As Integer
        Dim lReloadEnergizeTime As Integer
        <VBFixedArray(1)> Dim lHoldCurrentTime() As Integer
        Dim bMVCurrentInit As Boolean
        Public Sub Initialize()
            ReDim lBoostTime(1)
            ReDim lMeasTime(1)
            ReDim lBoostCurrent(1)
            ReDim lHoldCurrent(1)
            ReDim lBipThreshold(1)
            ReDim lHoldCurrent2(1)
            ReDim lHighVoltage(1)
            ReDim lHoldCurrentTime(1)
        End Sub
    End Structure

    '---------------------------------------
    ' Collection of sensor monitor parameter numbers
    '---------------------------------------
    Public Class colSensorMonitorParNumbers
        Private oSensorMonitors() As SensorMonitorParNumbers

        Public ReadOnly Property SensorMonitorsInfo() As SensorMonitorParNumbers()
            Get
                Return oSensorMonitors
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return If(oSensorMonitors IsNot Nothing, oSensorMonitors.Length, 0)
            End Get
        End Property

        Public Sub Add(oNewElement As SensorMonitorParNumbers)
            If CheckMonitorParNumbers(oNewElement) Then
                If oSensorMonitors Is Nothing Or (oSensorMonitors IsNot Nothing AndAlso Array.FindIndex(oSensorMonitors, Function(x) x.lCurrentValue = oNewElement.lCurrentValue) = -1) Then
                    ReDim Preserve oSensorMonitors(Count)
                    oSensorMonitors(Count - 1) = oNewElement
                End If
            End If
        End Sub

        Private Function isParameterValid(iParamNumber As Integer) As Boolean
            If iParamNumber = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        Private Function CheckMonitorParNumbers(oNewElement As SensorMonitorParNumbers) As Boolean
            With oNewElement
                If Not (isParameterValid(.lCurrentValue) And isParameterValid(.lError)) Then
                    Return False
                ElseIf Not isParameterValid(.lHysteresis) Then
                    Return False
                ElseIf .LimitsCount < 2 Then
                    Return False
                Else
                    .oParamNumbers.Add(.lCurrentValue)
                    .oParamNumbers.Add(.lError)
                    .oParamNumbers.Add(.lHysteresis)
                    If .lActivation > 0 Then
                        If .lStartDelay = 0 Then
                            For i As Integer = 0 To .LimitsCount - 1
                                If Not (isParameterValid(.Limits(i).lLimit) And isParameterValid(.Limits(i).lDelay) And isParameterValid(.Limits(i).lLimRiseOrFall) And isParameterValid(.Limits(i).lLimEcyOrWarn) And .Limits(i).lLimCurveNumber = 0) Then
                                    Return False
                                End If
                                .oParamNumbers.Add(.Limits(i).lLimit)
                                .oParamNumbers.Add(.Limits(i).lDelay)
                                .oParamNumbers.Add(.Limits(i).lLimRiseOrFall)
                                .oParamNumbers.Add(.Limits(i).lLimEcyOrWarn)
                            Next
                        Else
                            For i As Integer = 0 To .LimitsCount - 1
                                If Not (isParameterValid(.Limits(i).lDelay) And isParameterValid(.Limits(i).lLimRiseOrFall) And isParameterValid(.Limits(i).lLimEcyOrWarn) And Params.CheckCurveExist(.Limits(i).lLimCurveNumber)) Then
                                    Return False
                                End If
                                .oParamNumbers.Add(.Limits(i).lDelay)
                                .oParamNumbers.Add(.Limits(i).lLimRiseOrFall)
                                .oParamNumbers.Add(.Limits(i).lLimEcyOrWarn)
                                .oParamNumbers.Add(-.Limits(i).lLimCurveNumber)
                            Next
                            If Not isParameterValid(.lStartDelay) Then
                                Return False
                            End If
                            .oParamNumbers.Add(.lStartDelay)
                        End If
                        .oParamNumbers.Add(.lActivation)
                    Else
                        If Not (isParameterValid(.lWarnCurveOn) And isParameterValid(.lEcyCurveOn)) Then
                            Return False
                        End If
                        If Not isParameterValid(.lStartDelay) Then
                            Return False
                        End If
                        If isParameterValid(.lWarnCurveOn) Then
                            If Not (isParameterValid(.Limits(0).lDelay) And isParameterValid(.lWarnCurveOn) And Params.CheckCurveExist(.Limits(0).lLimCurveNumber)) Then
                                Return False
                            End If
                        End If
                        .oParamNumbers.Add(.lWarnCurveOn)
                        .oParamNumbers.Add(.Limits(0).lDelay)
                        .oParamNumbers.Add(.lWarnCurveOn)
                        .oParamNumbers.Add(-.Limits(0).lLimCurveNumber)
                        If isParameterValid(.lEcyCurveOn) Then
                            If Not (isParameterValid(.Limits(1).lDelay) And isParameterValid(.lEcyCurveOn) And Params.CheckCurveExist(.Limits(1).lLimCurveNumber)) Then
                                Return False
                            End If
                        End If
                        .oParamNumbers.Add(.lEcyCurveOn)
                        .oParamNumbers.Add(.Limits(1).lDelay)
                        .oParamNumbers.Add(.lEcyCurveOn)
                        .oParamNumbers.Add(-.Limits(1).lLimCurveNumber)
                        .oParamNumbers.Add(.lStartDelay)
                    End If
                End If
            End With
            Return True
        End Function

        Default Public ReadOnly Property Item(index As Integer) As SensorMonitorParNumbers
            Get
                If index > -1 And index < Count Then
                    Return oSensorMonitors(index)
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    '---------------------------------------
    ' Parameter numbers of one sensor monitor
    '---------------------------------------
    Public Class SensorMonitorParNumbers
        Public lCategoryOfMonitoring As Integer = 0
        Public lCurrentValue As Integer = 0
        Public lError As Integer = 0
        Public lStartDelay As Integer = 0
        Public lHysteresis As Integer = 0
        Private Const lCountOfLimits As Integer = 2
        Private Limit As List(Of ParNumbersOfLimit)
        Friend oParamNumbers As List(Of Integer)
        Public lActivation As Integer = 0
        Public lWarnCurveOn As Integer = 0
        Public lEcyCurveOn As Integer = 0
        Private colNumbers As List(Of Integer)

        Public Sub New()
            Limit = New List(Of ParNumbersOfLimit)
            oParamNumbers = New List(Of Integer)
            For i As Integer = 0 To lCountOfLimits - 1
                AddLimits()
            Next
        End Sub

        Private Sub AddLimits()
            Limit.Add(New ParNumbersOfLimit)
        End Sub

        Default Public Property Limits(index As Integer) As ParNumbersOfLimit
            Get
                If LimitsCount = 0 Then
                    Return Nothing
                Else
                    Return Limit(index)
                End If
            End Get
            Set(value As ParNumbersOfLimit)
                If Not index > LimitsCount Then
                    Limit(index) = value
                Else
                    Throw New ArgumentOutOfRangeException("index is equal to or greater than Count")
                End If
            End Set
        End Property

        Public ReadOnly Property LimitsCount() As Integer
            Get
                If Limit Is Nothing Then
                    Return 0
                Else
                    Return Limit.Count
                End If
            End Get
        End Property

        Public Function isParamNumberInColExist(lParamNumber As Integer) As Boolean
            colNumbers = New List(Of Integer)
            colNumbers.Add(lActivation)
            colNumbers.Add(lStartDelay)
            colNumbers.Add(lHysteresis)
            colNumbers.Add(lWarnCurveOn)
            colNumbers.Add(lEcyCurveOn)
            For i As Integer = 0 To LimitsCount - 1
                colNumbers.Add(Limit(i).lDelay)
                colNumbers.Add(Limit(i).lLimEcyOrWarn)
                colNumbers.Add(Limit(i).lLimit)
                colNumbers.Add(Limit(i).lLimRiseOrFall)
            Next
            If colNumbers.FindIndex(Function(x) x = lParamNumber) > -1 Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    Public Class ParNumbersOfLimit
        Public lLimit As Integer = 0
        Public lDelay As Integer = 0
        Public lLimRiseOrFall As Integer = 0
        Public lLimEcyOrWarn As Integer = 0
        Public lLimCurveNumber As Integer = 0
    End Class

    '---------------------------------------
    ' Engine configuration
    '---------------------------------------
    Public Structure EngineConfigType
        Dim wConfigNum As Short
        Dim wNoOfCylinder As Short
        Dim fFiringAngle() As Double
        Dim sFormat As String

        Public Sub New(_wConfigNum As Short, _wNoOfCylinder As Short, _fFiringAngle() As Double, _sFormat As String)
            wConfigNum = _wConfigNum
            wNoOfCylinder = _wNoOfCylinder
            fFiringAngle = _fFiringAngle
            sFormat = _sFormat
        End Sub

        Public ReadOnly Property sFiringAngle() As String
            Get
                Dim sortedAngles As New SortedList(Of Double, Integer)(New MyComparer)
                Dim sFmt As String = sFormat
                Try
                    For i As Integer = 0 To fFiringAngle.Length - 1
                        sortedAngles.Add(fFiringAngle(i), i)
                    Next
                Catch ex As Exception
                    Return String.Empty
                End Try
                Return String.Join(" - ", sortedAngles.Select(Function(x) x.Key.ToString(sFmt)))
            End Get
        End Property

        Public ReadOnly Property sFiringOrder() As String
            Get
                Dim sortedAngles As New SortedList(Of Double, Integer)(New MyComparer)
                Try
                    For i As Integer = 0 To fFiringAngle.Length - 1
                        sortedAngles.Add(fFiringAngle(i), i + 1)
                    Next
                Catch ex As Exception
                    Return String.Join(" - ", Enumerable.Repeat("0", fFiringAngle.Length - 1).ToArray())
                End Try
                Return String.Join(" - ", sortedAngles.Values.Select(Function(x) x.ToString()))
            End Get
        End Property

        'allows equal angles as separate keys
        Public Class MyComparer
            Implements IComparer(Of Double)

            Public Function Compare(x As Double, y As Double) As Integer Implements IComparer(Of Double).Compare
                Dim result As Integer = x.CompareTo(y)
                If result = 0 Then
                    Return -1
                Else
                    Return result
                End If
            End Function
        End Class
    End Structure

    Public Structure ClickTestType
        Dim lClickTestForceCylOn As Integer
        Dim lClickTestParamNr As Integer
        Dim sClickTestName As String
        <VBFixedArray(2)> Dim lMaxCylParamNr() As Integer
        <VBFixedArray(2)> Dim lActCylParamNr() As Integer
        Dim lCylErrorInfo() As Integer
        Dim sCylErrorInfoName() As String
        Public Sub Initialize()
            ReDim lMaxCylParamNr(2)
            ReDim lActCylParamNr(2)
        End Sub
    End Structure

    Public Structure Comboboxstructur
        Dim sListName As String
        Dim lItemdata As Integer
        Public Overrides Function ToString() As String
            Return sListName
        End Function
    End Structure

    Public Structure CanCtrlStruct
        Dim lCanPrescaler As Integer
        Dim lCanSyncJumpWidth As Integer
        Dim lCanSamplingMode As Integer
        Dim lCanPhaseSegment1 As Integer
        Dim lCanPhaseSegment2 As Integer
        Dim lCanPropSegment As Integer
        Dim lCanBaudrate As Integer
        Dim lCanSegmentOrBaud As Integer
        Dim lCanOnlineNumber As Integer
        Dim lCanStateNumber As Integer
    End Structure

    Public Structure ChannelTypeInfoType
        Dim wMin As Short
        Dim wMax As Short
        Dim bChannelTypeAllowed As Boolean
    End Structure

    Public Structure ComPortStruct
        Dim wPortNumber As Short
        Dim bUsePort As Boolean
        Dim sFriendlyName As String
    End Structure

    Public Structure ConfigStruct
        Dim sName As String
        Dim wMaxMaskCount As Short
        Dim wMaxCurveCount As Short
        Dim wMaxMapCount As Short
        Dim lMaskField() As Integer
        Dim wCurveField() As Short
        Dim wMapField() As Short
        Dim wConfigRefCode As Short
    End Structure

    Public Structure CurveStruct
        Dim sName As String
        Dim wMaxParCount As Short
        Dim bGraphikStyle As Boolean
        Dim bChangeXAllowed As Boolean
        Dim bChangeYAllowed As Boolean
        Dim bXIndexOrValue As Boolean
        Dim bShowMeasurements As Boolean
        Dim bComplexOfLoadCurve As Boolean
        Dim sParam() As NumberPairStruct
        Dim sMeasParam As NumberPairStruct
        Dim lActivateParam As Integer
        Dim lComplexOfLoadParam As Integer
        Dim bPolarCurveAllowed As Boolean
        Dim bFixCurveLimits As Boolean
    End Structure

    Public Structure DownloadDataFlashType
        Dim wNoOfSections As Short
        Dim lTotalSize As Integer
        Dim lDataFlashAddr() As Integer
        Dim lStartAddrInDWN() As Integer
        Dim lEndAddrInDWN() As Integer
    End Structure

    Public Structure FFT_struct
        Dim fAmplitude As Double
        Dim fPhi As Double
    End Structure

    Public Structure FeedbackChanneType
        Dim wFeedbackChannelNo() As Integer
        Dim bFeedbackChannelInit As Boolean
        Dim wServoChannelNo() As Integer
        Dim bServoChannelInit As Boolean
    End Structure

    Public Structure FileDlgStruct
        Dim sPath As String
        Dim sFileName As String
    End Structure

    Public Structure FixedParamNumberStruct
        Dim lCommonAlarm As Integer
        Dim lEmergencyAlarm As Integer
        Dim lPhase As Integer
        Dim lPhase2 As Integer
        Dim lPhase3 As Integer
    End Structure

    Public Structure FontStruct
        Dim wSize As Double
        Dim sName As String
        Dim bBold As Boolean
        Dim bItalic As Boolean
        Dim cCharset As Byte
    End Structure

    Public Structure GraphOptionStruct
        Dim lMaxSavePoints As Integer
        Dim lRecScanRate As Integer
        Dim lRecTimeBuffer As Integer
        Dim bBinRecActiv As Boolean
        Dim sOldRecFile As FileDlgStruct
        Dim sOldRecFileDate As Date
        Dim lOldRecFileLength As Integer
        Dim bShowInfo As Boolean
        Dim bRingRec As Boolean
        Dim bAutoFileName As Boolean
        Dim bDataBaseOrRec As Boolean
        Dim sDB As System.Data.SQLite.SQLiteConnection
        Dim wRecordIndex As Integer
        Dim sRealDate As Date
        Dim bRecorderWindowOn As Boolean
        Dim bRecorderIntervallOn As Boolean
        Dim sRecordingStartDate As Date
        Dim sRecordingDuration As TimeSpan
        Dim sRecordingIntervall As TimeSpan
        Dim sRecordingIntervallDuration As TimeSpan
        Dim sRecordingIntervallStartDate As Date
    End Structure

    Public Structure ListParStruct
        Dim lNumber As Integer
        Dim fValue As Double
        Dim sName As String
        Dim sUnit As String
        Dim lIndex As Integer
        Dim sExtractValue As String
        Dim fOriginalValue As Double
        Dim lFieldNumber As Integer
    End Structure

    Public Structure MapStruct
        Dim sName As String
        Dim sMaxParCount As NumberTripleStruct
        Dim sParam As NumberTripleFieldStruct
        Dim fDefault As Double
        Dim sMeasParam As NumberTripleStruct
        Dim lActivateParam As Integer
        Dim bShowMeasurements As Boolean
        Dim bChangeXAllowed As Boolean
        Dim bChangeYAllowed As Boolean
        Dim bChangeZAllowed As Boolean
    End Structure

    Public Structure NumberPairStruct
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Structure NumberTripleFieldStruct
        Dim X() As Integer
        Dim Y() As Integer
        Dim Z() As Integer
    End Structure

    Public Structure NumberTripleStruct
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer
    End Structure

    '---------------------------------------
    ' Structure for printer setting
    '---------------------------------------
    Public Structure PrinterStruct
        Dim sObj As Object
        Dim sDeviceName As String
        Dim bColorPrint As Boolean
        Dim bSaveAsBitmap As Boolean
        Dim bSaveAsBitmapPossible As Boolean
        Dim sInfo As String
        Dim wPrinterNumber As Short
        Dim wOldOrientation As Short
        Dim asObj As Graphics
    End Structure

    Public Structure ProblemStruct
        Dim sName As String
        Dim wMaxConfigCount As Short
        Dim wConfigField() As Short
    End Structure

    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Public Structure RecorderInfoStruct
        Dim fRecTime As Double
        Dim sRecDuration As String
        Dim wRecNumberCount As Short
        Dim lRecNumber() As Integer
        Dim sRecName() As String
        Dim bCurveSelect() As Boolean
        Dim wCurvePosition() As Short
        Dim wValueIndexInFile() As Short
        Dim sRecTime As Date
        Dim sRecDate As Date
        Dim sRecFileDate As Date
        Dim sDescription As String
        Dim lSeekPosBegin As Integer
        Dim lSeekPosParameter As Integer
        Dim lSeekPosDescriptionStart As Integer
        Dim lSeekPosDescriptionEnd As Integer
        Dim lSeekPosTotalTime As Integer
        Dim lSeekPosRecStart As Integer
        Dim lSeekPosTextRecStart As Integer
        Dim bRecBinary As Boolean
        Dim lRecDataStart As Integer
        Dim lID As Integer
    End Structure

    Public Structure SW_VersionStruct
        Dim lCustomer As Integer
        Dim lVariant As Integer
        Dim lChangeIndex As Integer
    End Structure

    Public Structure SensorStruct
        Dim lAssign As Integer
        Dim lSensor As Integer
        Dim lSensorTyp As Integer
        Dim lSensorURef As Integer
        Dim lSensorORef As Integer
        Dim lSensorSubst As Integer
        Dim lSubstOrLast As Integer
        Dim lErrorHold As Integer
        Dim lModulIndex As Integer
        Dim lLinearCurveAssign As Integer
        Dim wLinearCurveNr As Integer
        Dim lTeethNumber As Integer
    End Structure

    Public Structure SoftwareVersionStruct
        Dim sCustomerNumber As String
        Dim sCustomerName As String
        Dim sVariante As String
    End Structure

    Public Structure WINDOWPLACEMENT
        Dim Length As Integer
        Dim flags As Integer
        Dim showCmd As Integer
        Dim ptMinPosition As POINTAPI
        Dim ptMaxPosition As POINTAPI
        Dim rcNormalPosition As RECT
    End Structure

    Public Delegate Function WindowProcListViewDelegate(ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Delegate Function dwNewLong(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Enum eDataType
        eBit = 0
        eText
        eHex
        eSign
        eNumber
    End Enum

    Public Enum eNORROLIXCanModuleType
        eNoType = 0
        eDCType
        eGCType
        ePEType
        eIMType
        eMCType
        eACType
        eCMType
    End Enum

    Public Enum eIoType
        eIoNotUsed = 0
        eIoAnalogIn = 1
        eIoTempIn = 2
        eIoBinaryIn = 4
        eIoPWMIn = 5
        eIoAnalogOut = 6
        eIoBinaryOut = 7
        eIoPWMOut = 8
        eIoFreqIn = 9
        eIoActOut = 10
        eIoCurrOut = 11
        eIoSpeedIn = 12
        eIoBinaryInBWD = 13
        ePE_GEN = 14 ' generator input of an in/out module (sensor configuration)
        ePE_PED = 15 ' pedal input of an in/out module
        IO_INPUT_ANALOG = eIoAnalogIn
        IO_INPUT_TEMP = eIoTempIn
        IO_INPUT_PWM = eIoPWMIn
        IO_INPUT_FREQ = eIoFreqIn
        Analog_Fixed_Input = eIoAnalogIn
        Temperatur_Input = eIoTempIn
        Analog_Output = eIoAnalogOut
        Digital_Input = eIoBinaryIn
        Digital_Output = eIoBinaryOut
        PWM_Input = eIoPWMIn
        PWM_Output = eIoPWMOut
        Frequence_Input = eIoFreqIn
    End Enum

    Public Enum eListType
        eAllParam = 0
        eFilter
        eMask
        eMaskFilter
    End Enum

    Public Enum ePlatformTypes
        eUnknownType = 0
        eDC103
        eDC201
        eEMR1
        eEMR2
        eDC5
        eDC6
        eDC8
        eDC9
        eDC10
        eDC10_4Q
        eDC11_integriert
        eDC11_separat
        eDC11_II
        eDC12
        eDC14
        eDC14_II
        eMVC01
        eMVC01_3G
        eMVC03
        eMVC03_01
        eMVC04
        eMVC05
        eAriadne
        ePhlox
        eSMC
        eE_LES_SMC
        eGMA_SMC
        eElektra_SMC2
        eTheseus
        eHelios
        eHeliosPhaeton
        eAnalogInput
        eDigitalIO
        eV25Drive
        eElysion
        eXIOS
        eStG_EC_AdjustmentSystem
        eHP03
        eEngineSimulator
        eSTG_EC_15_30
        eBike
        eBike2
        eSTG_3
        eSTG_180
        eSTG_EC_8_100
        eXIOS_GM
        eOMD_Sensor
        eOMD_Evaluator
        eCAN_Vision
        eDynConnect
        eNOx
        eGMCU_II
        eHPCV
        eMVC01Ariadne
    End Enum

    Public Enum eProcFamilyTypes
        eFamilyUnknown = 0
        eFamilyMC68332
        eFamilyPowerPC
        eFamilyM16C
        eFamilyKinetis
    End Enum

    Public Enum eProcTypes
        eUnknown = 0
        eMC68332
        eMPC565
        eMPC55xx
        eMPC56xx
        eMPC57xx
        eMPC5200
        eNEC
        eM16C
        eR8C
        eM38503
        eDSP56F8000
        eTMS320F28
        eKEA128
        eKM34
        eMKx0
        eKE1xF
        eKV4xF
        eS32K14x
        eMC68376
        eMC68376_2
    End Enum

    Public Enum eSaveModes
        eSaveAll = 0
        eSaveSelection
        eSaveTestSW
        eSaveAs
    End Enum

    Public Enum eTPDOExtendedConfig
        eConfigCommon = 0
        eConfigExtended
        eConfigError
    End Enum

    Public Enum eWaitingRoutine
        eNoSubroutine = 0
        eInitCommunication
        eSendAllListValues
        eSendAllListValuesNoSaveParams
        eProgrammToGovernor
        eEraseProgrammInGov
        eUserProgrammToGovernor
        eAutoAdjust
        eSavePara
        eGetCanNodes
        eInitEEPROM
        eLoadRecorderData
        eReloadRecorderData
        eAutoReset
        eSetSerialNumber
        eInitHandProgComm
        eHP_ReceiveParamSet
        eHP_SendParamSet0
        eHP_SendParamSet1
        eSetDisplayLevel
        eGetErrorMemory
        eScanSerialPort
        eGetNewVersion
        eSetRefOrWorkPage
        eGetAllListValues
        eGetUDPNodes
        eGetRemoteUDPNodes
        eGetDataLoggerSampleData
        eGetDataLoggerSnapshotData
        eInitDashboard
        eGetDataOMDEvent
        eConvertCSSDatalogger
        eConverterRecToDB
        eSaveDescriptonOfParamsToFile
        eConverterCSVToDB
        eAnyCustomMethod
        eSendPLCCode = eAnyCustomMethod
        eWaitingPlcCode = eAnyCustomMethod
    End Enum

    Public Enum eWaitingType
        eMsgOnly = 0
        eMsgAndAniProgBar
        eAniProgBarOnly
        eMsgAndProgBar
        eProgBarOnly
        eWindow = eMsgAndAniProgBar
        eWaitingStart = eMsgAndAniProgBar
    End Enum

    Public Structure sRTCType_Type
        Dim fYear As Double
        Dim fMonth As Double
        Dim fDay As Double
        Dim fWeekDay As Double
        Dim fHour As Double
        Dim fMinute As Double
        Dim fSecond As Double
        Dim fUnixTimeStamp As Double
        Dim fDate As Double
        Dim fTime As Double
    End Structure

    Public Structure sRTC_parnumber
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDate As Short
        Dim wWeekDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim bRTCInit As Boolean
    End Structure

    Public Structure sTheseus_parnumber
        Dim lX As Integer
        Dim bTheseusInit As Boolean
    End Structure

    Public Structure sVCP_parnumber
        Dim lCaptureRunning As Integer
        Dim lCapturePhaseOn As Integer
        Dim lCapturePhaseNumber As Integer
        Dim lVoltageCapture As Integer
        Dim lCurrentCapture As Integer
        Dim bVCPInit As Boolean
    End Structure

    ''' <summary>The result parameters of the automatic adjust ([AdjustNumbers]): seven for each actuator, one after another.</summary>
    Public Structure sAdjust_parnumber
        Dim lActAdjustNumber() As Integer
        Dim bAdjustInit As Boolean
    End Structure
End Module
