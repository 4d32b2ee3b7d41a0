' Helpers for the main window share module state. One finds the captioned window under the mouse
' and restores or focuses the matching graphic, parameter or recorder window. Another reports
' which MDI child of the main form is active, and a subclassed window procedure stops
' communication on power broadcasts before handing every message to the previous procedure.
' RealFourier wraps the in-place complex transform CalcFourier, calling it before its own
' unpacking pass for the forward direction and after it for the inverse. Other routines compose
' the outdated-driver message, turn a channel type code into display text while filling the shared
' sChannelTypeInfo with the allowed state and index range, switch parameter values between
' reference and working pages through snapshot arrays, and seed a minimal SAE J1939 parameter
' setup.
Partial Module MainModule
    ''' <summary>
    ''' Re-entrancy guard for WindowProcFrmMain: it is True only while StopCommunication runs for a
    ''' power broadcast, so a second power message arriving during that call is passed on without
    ''' stopping communication again.
    ''' </summary>
    Private mw As Boolean

    ' ''' <summary>
    ' ''' Do Drag'Drop-Thing for Graphic- and Parameterwindows
    ' ''' </summary>
    ' ''' <remarks>
    ' ''' </remarks>
    Public Sub CheckDragDropWind()
        ' Brings a tool window forward when the mouse is over it: the window under the cursor is
        ' climbed up to its first captioned ancestor, that caption is read, and each active window
        ' whose Text equals it is restored if minimized or focused otherwise. The four checks are
        ' independent, so two windows sharing a title would both react.
        Dim MyPOINTAPI As POINTAPI
        Dim nSourceWindow As Integer, text As String, lTextLen As Integer, parwnd As Integer, my_style As Integer

        Call GetCursorPos(MyPOINTAPI)                        'Ermittelt die MausPosition auf dem Bildschirm
        nSourceWindow = WindowFromPoint(MyPOINTAPI.X, MyPOINTAPI.Y) 'Das zur Position gehörende Fenster
        ' Child controls normally lack WS_CAPTION, so the loop walks parent handles upward until a
        ' captioned window is found or GetParent returns 0; in the latter case the topmost window
        ' reached is used, captioned or not.
        Do
            my_style = GetWindowLong(nSourceWindow, GWL_STYLE) 'Dieses auf WS_CAPTION Test
            If (my_style And WS_CAPTION) = WS_CAPTION Then Exit Do
            parwnd = GetParent(nSourceWindow)
            If parwnd = 0 Then Exit Do
            nSourceWindow = parwnd 'evtl. das Parent (outtest) nehmen und wieder Testen...
        Loop
        ' GetWindowText copies at most 127 characters plus the terminator into this 128-character
        ' buffer and returns the count copied, which LeftString uses to cut off the padding
        ' spaces; a zero count becomes the fixed "No caption" text.
        text = Space(128)
        lTextLen = GetWindowText(nSourceWindow, text, 128)
        If lTextLen > 0 Then                                          'Handle gefunden..
            text = LeftString(text, lTextLen)
        Else
            text = "No caption"
        End If

        ' Each block touches its form only when the matching active flag is set; a minimized
        ' window is only restored here, and a later call while it is normal then gives it the
        ' focus.
        If bGrafikTActive Then
            If gfrmGraphT.Text = text Then
                If gfrmGraphT.WindowState = System.Windows.Forms.FormWindowState.Minimized Then    'wenn minimiert
                    gfrmGraphT.WindowState = System.Windows.Forms.FormWindowState.Normal                    'Normalisieren
                Else
                    gfrmGraphT.Focus()
                End If
            End If
        End If
        If bGrafikXActive Then
            If gfrmGraphX.Text = text Then
                If gfrmGraphX.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                    gfrmGraphX.WindowState = System.Windows.Forms.FormWindowState.Normal
                Else
                    gfrmGraphX.Focus()
                End If
            End If
        End If
        If bParametrizingActive Then
            If gfrmParametrizing.Text = text Then
                If gfrmParametrizing.WindowState = System.Windows.Forms.FormWindowState.Minimized Then    'wenn minimiert
                    gfrmParametrizing.WindowState = System.Windows.Forms.FormWindowState.Normal                    'Normalisieren
                Else
                    gfrmParametrizing.Focus()
                End If
            End If
        End If
        If bGrafikRecActive Then
            If gfrmRecorder.Text = text Then
                If gfrmRecorder.WindowState = System.Windows.Forms.FormWindowState.Minimized Then    'wenn minimiert
                    gfrmRecorder.WindowState = System.Windows.Forms.FormWindowState.Normal                    'Normalisieren
                Else
                    gfrmRecorder.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' checks which child-form is active
    ''' </summary>
    ''' <returns>-handle</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetActivChildForm() As Short
        ' The result -1 means no usable child; otherwise it is the numeric Tag of the main form's
        ' active MDI child. The Tag counts only if that child holds the focus, except Tags 0, 1,
        ' 2, 3 and 14, which count even without focus. Example: active child with Tag "5" while
        ' focus sits elsewhere gives -1, Tag "2" gives 2.
        Dim wFormId As Short

        Try
            ' Set before any check so that every early miss and any exception, such as a numeric
            ' Tag outside the Short range failing in CShort, leaves -1 as the result.
            wFormId = -1

            ' Form.ActiveForm is Nothing when no form of this application is active, and while an
            ' MDI child is active it returns the MDI parent, hence the comparison by Name with the
            ' main form.
            Dim MDIChildForm As Windows.Forms.Form = Windows.Forms.Form.ActiveForm
            If Not MDIChildForm Is Nothing Then
                If MDIChildForm.Name = gfrmMain.Name Then
                    'Nur wenn MainForm activ
                    If Not gfrmMain.ActiveMdiChild Is Nothing Then
                        If IsNumeric(gfrmMain.ActiveMdiChild.Tag) Then
                            'aktives Childform gefunden
                            If gfrmMain.ActiveMdiChild.ContainsFocus Or New Short() {0, 1, 2, 3, 14}.Contains(CShort(gfrmMain.ActiveMdiChild.Tag)) Then
                                wFormId = CShort(gfrmMain.ActiveMdiChild.Tag)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return wFormId
    End Function
    ''' <summary>
    ''' The result depends only on sProperties.eProcessor; unrecognised processor types fall through
    ''' to 1, so the factor is never zero.
    ''' </summary>
    Public Function GetFilterFactor() As Double
        ' global function GetFilterFactor:double
        ' Zeitkonstante beim Filter

        Select Case sProperties.eProcessor
            Case eProcTypes.eMC68332 'A68-Prozessortyp
                Return 64 '1/64 bei 4 KHz (Sample = 250us) 
            Case eProcTypes.eMC68376, eProcTypes.eMC68376_2 'Coldfire-Prozesssortypen
                Return 62.5
            Case Else
                Return 1 'alle andere
        End Select
    End Function

    ''' <summary>
    ''' Replacement window procedure for the main form: it reacts only to WM_POWERBROADCAST and then
    ''' forwards every message, including that one, to OldWindowProcFrmMain through CallWindowProc,
    ''' so that variable must hold the previous procedure before this one is installed.
    ''' </summary>
    Public Function WindowProcFrmMain(ByVal hwnd As Integer, _
    ByVal uMsg As Integer, _
    ByVal wParam As Integer, _
    ByVal lParam As Integer) As Integer

        'bei "Power management"
        Const WM_POWERBROADCAST = &H218

        If uMsg = WM_POWERBROADCAST Then
            ' Communication is stopped only while online, only for wParam 4, 0 or 1, and only when
            ' mw shows no stop already running. The second argument of StopCommunication is True
            ' for wParam 4 or whenever Environment.Version, the running common language runtime
            ' version, has major version 6 or more, and False otherwise.
            If ((bOnline = True) And ((wParam = 4) Or ((wParam = &H0) Or (wParam = &H1))) And (mw = False)) Then
                mw = True
                If (wParam = 4) Or (Environment.Version.Major >= 6) Then
                    Call StopCommunication(True, True)
                Else
                    Call StopCommunication(True, False)
                End If
                mw = False
            End If
        End If

        ' The previous procedure's return value is passed back unchanged.
        WindowProcFrmMain = CallWindowProc(OldWindowProcFrmMain, hwnd, uMsg, wParam, lParam)
    End Function
    ''' <summary>
    ''' Real-valued FFT in place on Data(1..n), index 0 unused, n a power of 2. Forward: the n reals
    ''' are first transformed as n/2 complex values by CalcFourier, then the loop separates the two
    ''' interleaved half-length spectra. Inverse: the loop runs first, then CalcFourier with isign
    ''' -1. In both directions Data(1) and Data(2) carry the purely real zero- and highest-frequency
    ''' terms.
    ''' </summary>
    Sub RealFourier(ByRef Data() As Double, ByVal n As Integer, ByVal isign As Short)
        'PURPOSE Calculate the Fourier Transformation of an array of 2n real-valued data points. Replaces this data (which is stored in array data() of length n) by the positive frequency half of its complex Fourier transform. The real valued first and last components of the complex transform are returned as elements Data[1] and Data[2], respectively.  n must be a power of 2. This routine also calculates the inverse transform of a complex data array if it is the transform of real data. (Result in this case must be multiplied by 1/n )
        '
        ' INPUT/OUTPUT n          : INTEGER - Data
        '                               - isign is the directionof the transform;
        '                                 equal to 1 for the forward transform; equal to -1 for the inverse
        '                                 transform.
        '               Data()    : DOUBLE Array - input time series 128 values forward transform
        '                                        - complex data array of n complex values for inverse tr.
        Dim c1 As Double, c2 As Double, h1r As Double, _
        h1i As Double, h2r As Double, h2i As Double
        Dim wr As Double, wi As Double, wpr As Double, _
        wpi As Double, wtemp As Double, theta As Double
        Dim i As Integer, i1 As Integer, i2 As Integer, _
        i3 As Integer, i4 As Integer, n2 As Integer, n4 As Integer
        c1 = 0.5
        ' theta is 2π/n; for the inverse both theta and c2 change sign, which together make the
        ' same loop undo the forward split.
        theta = 6.28318530717958 / n
        If isign = 1 Then
            c2 = -0.5
            CalcFourier(Data, CInt(n / 2), CShort(1))
        Else
            c2 = 0.5
            theta = -theta
        End If
        ' Trig recurrence: wpr = -2·sin²(θ/2) equals cos θ - 1 and wpi = sin θ, so each step w ← w
        ' + w·(wpr + i·wpi) rotates w by θ without calling Sin or Cos again, and cos θ - 1 keeps
        ' small angles accurate. wr and wi start at cos θ and sin θ because the loop starts at i =
        ' 2, one step past the zero-frequency term.
        wtemp = Math.Sin((0.5 * theta))
        wpr = -2 * wtemp * wtemp
        wpi = Math.Sin(theta)
        wr = 1 + wpr
        wi = wpi
        ' n2 = n + 3 makes i4 = n2 - i1 the mirrored partner of i2. Example n = 8: n4 = 2, the
        ' loop runs once with i = 2, giving i2 = 3, i1 = 4, i4 = 7, i3 = 8, so the complex value
        ' in (3,4) is combined with its mirror in (7,8).
        n2 = n + 3
        n4 = CInt(CDbl(n) / 4)
        For i = 2 To n4
            i2 = 2 * i - 1
            i1 = 1 + i2
            i4 = n2 - i1
            i3 = 1 + i4
            ' h1 and h2 are built from a bin and its mirrored partner (sum and difference parts,
            ' the second scaled by c2); both bins are then rewritten from them using the current
            ' twiddle w, so each pair is finished in one pass.
            h1r = c1 * (Data(i2) + Data(i4))
            h1i = c1 * (Data(i1) - Data(i3))
            h2r = -c2 * (Data(i1) + Data(i3))
            h2i = c2 * (Data(i2) - Data(i4))
            Data(i2) = h1r + wr * h2r - wi * h2i
            Data(i1) = h1i + wr * h2i + wi * h2r
            Data(i4) = h1r - wr * h2r + wi * h2i
            Data(i3) = -h1i + wr * h2i + wi * h2r
            wtemp = wr
            wr = wtemp * wpr - wi * wpi + wr
            wi = wi * wpr + wtemp * wpi + wi
        Next
        ' Forward: Data(1) becomes old Data(1) + Data(2) and Data(2) becomes old Data(1) -
        ' Data(2); e.g. 5 and 3 give 8 and 2. The inverse applies the same sum and difference
        ' halved, turning 8 and 2 back into 5 and 3, before CalcFourier runs.
        If isign = 1 Then
            h1r = Data(1)
            Data(1) = h1r + Data(2)
            Data(2) = h1r - Data(2)
        Else
            h1r = Data(1)
            Data(1) = c1 * (h1r + Data(2))
            Data(2) = c1 * (h1r - Data(2))
            CalcFourier(Data, CInt(n / 2), -1)
        End If
    End Sub
    ''' <summary>
    ''' In-place complex FFT over Data(1..2·nn) holding nn complex values as (real, imaginary)
    ''' pairs, index 0 unused: a bit-reversal reorder first, then log2(nn) butterfly stages. All
    ''' three parameters are ByRef but none is assigned here, so callers passing expressions such as
    ''' CInt(n / 2) see no change.
    ''' </summary>
    Sub CalcFourier(ByRef Data() As Double, ByRef nn As Integer, ByRef isign As Short)
        'PURPOSE Replace "data" by its discrete Fourier transform, if "isign" is input as 1; or replace "data" by "nn" time its inverse discrete Fourier transform, if "isign" is input as -1. "data" is a complex array of length nn or, equivalently, a real array of length 2*nn . nn MUST be an integer power of 2 (this is not checked for!). Zero-padding can be used to extend a data set to achieve this.
        '
        '               NOTE THAT THE REQUIREMENT OF n UNDER 65000 FROM THE ORIGINAL VERSION IS ELIMINATED.
        '               THE USER MUST MAKE SURE THAT nn IS AN INTEGER POWER OF 2, as (I presume) is required to support an index array using only 'int'. This being the case for example (0 <= i < 1024) the following MUST be true:  sizeof(int) >= 2 * count(1024) = 11 bits.
        '
        '
        ' INPUT/OUTPUT    data()      : DOUBLE Array, of 2*nn in length for 1024 values this is a 2048 array!
        '                nn          : INTEGER - input the number of complex values. nn MUST be an integer power of 2 (this is not checked for!).
        '                isign       : SHORT   - If = 1 the Discrete Fourier trnasform (above described) 16.07.92
        '                                          If = -1 the inverse DFT is replaced

        Dim n, mmax, m, j, istep, i As Integer
        Dim wtemp, wr, wpr, wpi, wi, theta, tempr, tempi As Double

        ' Bit reversal: j tracks the bit-reversed slot of i, and a pair is swapped only when j > i
        ' so each exchange happens once. Example nn = 4 (n = 8): the only swap is slots (3,4) with
        ' (5,6), complex elements 1 and 2 counted from zero, whose two-bit indices 01 and 10
        ' mirror each other.
        n = nn * 2
        j = 1
        For i = 1 To n - 1 Step 2 'do-loop
            If (j > i) Then
                wtemp = Data(j)
                Data(j) = Data(i)
                Data(i) = wtemp
                wtemp = Data(j + 1)
                Data(j + 1) = Data(i + 1)
                Data(i + 1) = wtemp
            End If
            ' Reversed binary increment: while the top bit m of j is set it is cleared and m
            ' halves, then the first clear bit found is set. With i = 3, j = 5, m = 4: 5 > 4 so j
            ' = 1 and m = 2, then j = 3 for the next i.
            m = CInt(n / 2)
            Do Until ((m < 2) Or (j <= m))  'end: 2
                j = j - m
                m = CInt(m / 2)
            Loop
            j = j + m
        Next

        ' Butterfly stages: mmax is the span in array slots of the sub-transforms being merged,
        ' doubling 2, 4, 8 and so on until it reaches n; with nn = 4 that is two stages, mmax 2
        ' and 4. The sign of isign in theta picks the forward or inverse rotation.
        mmax = 2
        Do Until (n <= mmax)                                    'do-loop(2)
            istep = mmax * 2
            theta = isign * (6.28318530717959 / mmax)
            wtemp = Math.Sin(0.5 * theta)
            wpr = -2 * wtemp * wtemp
            wpi = Math.Sin(theta)
            wr = 1
            wi = 0
            ' For each offset m inside a span the same twiddle w combines element i with element j
            ' = i + mmax: the product w·Data(j) is subtracted into j and added into i; w then
            ' advances by the same recurrence as in RealFourier.
            For m = 1 To mmax - 1 Step 2
                For i = m To n Step istep
                    j = i + mmax
                    tempr = wr * Data(j) - wi * Data(j + 1)
                    tempi = wr * Data(j + 1) + wi * Data(j)
                    Data(j) = Data(i) - tempr
                    Data(j + 1) = Data(i + 1) - tempi
                    Data(i) = Data(i) + tempr
                    Data(i + 1) = Data(i + 1) + tempi
                Next
                wtemp = wr
                wr = wtemp * wpr - wi * wpi + wr
                wi = wi * wpr + wtemp * wpi + wi
            Next
            mmax = istep
        Loop
    End Sub
    ''' <summary>
    ''' Builds the message about outdated drivers: a title line from text 1306, then one line per
    ''' flagged driver, then texts 1304 and 1326, with the product name replacing each placeholder.
    ''' When the third flag is set only its text 1300 is listed and the other two flags add no line;
    ''' with no flag set the driver part is empty.
    ''' </summary>
    Public Function MsgText_OldDriverVersion(Optional ByVal bOldDriverVersion_Prolific As Boolean = False, _
        Optional ByVal bOldDriverVersion_FTDI As Boolean = False, Optional ByVal bOldDriverVersion_PEAK As Boolean = False) As String
        Dim sMsg As String
        Dim bOK As Boolean
        Dim sKey As String = ""
        Dim sValue As Object
        Dim sDriverVersion As String

        sDriverVersion = ""
        sMsg = ""
        bOK = True

        If bOldDriverVersion_PEAK = True Then
            sMsg = sLanguage(1300) & vbCrLf
        Else
            If bOldDriverVersion_FTDI = True Then
                sMsg = sLanguage(1301) & vbCrLf
            End If
            If bOldDriverVersion_Prolific = True Then
                sMsg = sMsg & sLanguage(1299) & vbCrLf
            End If
        End If
        ' A flagged driver whose folder under sApplicationPath\Drivers is absent clears bOK, and
        ' the registry checks below run only while bOK is still True.
        If bOldDriverVersion_FTDI = True Then
            If Not System.IO.Directory.Exists(sApplicationPath & "\Drivers\" & "FTDI") Then
                bOK = False
            End If
        End If
        If bOldDriverVersion_Prolific = True Then
            If Not System.IO.Directory.Exists(sApplicationPath & "\Drivers\" & "Prolific") Then
                bOK = False
            End If
        End If
        If bOldDriverVersion_PEAK Then
            If Not System.IO.Directory.Exists(sApplicationPath & "\Drivers\" & "PCAN") Then
                bOK = False
            End If
        End If

        ' Each registry comparison below is an exact string match against one fixed version value.
        ' For the first flag the value name and the expected version depend on the Windows major
        ' version: above 5, exactly 5, or below 5, where the check fails whatever is stored.
        If bOK = True Then
            'Prüfen welche Treiberversion installiert ist
            If bOldDriverVersion_PEAK = True Then
                sValue = ""
                'HKEY_LOCAL_MACHINE
                sDriverVersion = CStr(GetRegistryValue(HKEY_LOCAL_MACHINE, _
                    "Software\FenneVik 2000\Drivers", "PEAK", sValue))
                If Not sDriverVersion = "3.6.3.9864" Then
                    bOK = False
                End If
            Else
                If bOldDriverVersion_Prolific = True Then
                    If Environment.OSVersion.Version.Major > 5 Then
                        'Seven, 732-2, Vista 64
                        sKey = "Prolific_win7"
                    Else
                        If Environment.OSVersion.Version.Major = 5 Then
                            sKey = "Prolific_winXP"
                        Else
                            sKey = "Prolific_winME"
                        End If
                    End If
                    sValue = ""
                    sDriverVersion = CStr(GetRegistryValue(HKEY_LOCAL_MACHINE, "Software\FenneVik 2000\Drivers", sKey, sValue))
                    If Environment.OSVersion.Version.Major > 5 Then
                        'Treiber Prolific 5.1.0.0
                        If Not sDriverVersion = "5.1.0.0" Then
                            bOK = False
                        End If
                    Else
                        If Environment.OSVersion.Version.Major = 5 Then
                            'Treiber Prolific 5.0.7.16
                            If Not sDriverVersion = "5.0.7.16" Then
                                bOK = False
                            End If
                        Else
                            bOK = False
                        End If
                    End If
                End If
                If bOldDriverVersion_FTDI = True Then
                    sValue = ""
                    sDriverVersion = CStr(GetRegistryValue(HKEY_LOCAL_MACHINE, _
                        "Software\FenneVik 2000\Drivers", "FTDI", sValue))
                    ' The second flag passes the OS test for major version above 5, or 5 with
                    ' minor 1 or more; e.g. 5.0 fails outright, while 5.1 and 6.x go on to the
                    ' version comparison.
                    If Environment.OSVersion.Version.Major > 5 _
                        Or (Environment.OSVersion.Version.Major = 5 And Environment.OSVersion.Version.Minor >= 1) Then
                        'Treiber FTDI 2.12.28.0
                        If Not sDriverVersion = "2.12.28.0" Then
                            bOK = False
                        End If
                    Else
                        bOK = False
                    End If
                End If
            End If
        End If

        ' The title is prepended only after the driver lines are collected, so it stays first
        ' whatever flags were set.
        sMsg = Replace(sLanguage(1306), "xxx", "FenneVik") & vbCrLf & sMsg
        sMsg = sMsg & vbCrLf & sLanguage(1304)
        sMsg = sMsg & vbCrLf & Replace(sLanguage(1326), "xxx", "FenneVik")
        Return sMsg
    End Function

    ''' <summary>
    ''' convert a wtype-value to a string. For details look in PC3PORTS into
    ''' ChannelType-table. That function are located into modPC3Ports.bas
    ''' </summary>
    ''' <param name="wType"></param>
    ''' <param name="bLongText"></param>
    ''' <param name="wActivForm"></param>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function GetChannelTypeText(ByVal wType As Short, Optional ByVal bLongText As Boolean = True, Optional ByVal wActivForm As Short = 0) As String
        ' Returns the long or short display text for channel type code wType and rewrites the
        ' shared sChannelTypeInfo: whether the type is allowed and its wMin..wMax range. The range
        ' is filled only for wActivForm 24 or 25, each type deciding which; any other value leaves
        ' 0..0. Callers must read sChannelTypeInfo before the next call resets it.
        Dim sRc As String

        With sChannelTypeInfo
            ' Resetting first means every path that sets nothing, including unknown codes in Case
            ' Else, reports the type as not allowed with range 0..0.
            .wMax = 0
            .wMin = 0
            .bChannelTypeAllowed = False

            Select Case wType
                ' Analog is always allowed; its range comes from the analog input count only when
                ' wActivForm is 24.
                Case 0
                    'ch type = analog	(d)
                    sRc = CStr(IIf(bLongText, sLanguage(417), sLanguage(1322)))
                    .bChannelTypeAllowed = True
                    If wActivForm = 24 Then
                        .wMin = 1
                        .wMax = sInOutChannel.wMaxAnalogIn
                    End If
                Case 1
                    'ch type = pwm	(d)
                    sRc = CStr(IIf(bLongText, sLanguage(418), sLanguage(1320)))
                    ' PWM here and frequency inputs in code 15 are allowed only when the matching
                    ' input count is above 0.
                    If sInOutChannel.wMaxPWMInCount > 0 Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxPWMIn
                        End If
                    End If
                Case 2
                    'ch type = CAN
                    If bLongText Then
                        sRc = sCanTypesLong(2) 'uses Constants defined in Fennevik-Config Variable has to be encrypted
                    Else
                        sRc = sCanTypesShort2(2) 'uses Constants defined in Fennevik-Config Variable has to be encrypted
                    End If
                    ' The CAN-based codes 2, 8, 12 and 14 take their text from sCanTypesLong or
                    ' sCanTypesShort2 at slots 2, 6, 3 and 15 and test the lCanActiveNumber entry
                    ' at the same slot.
                    If NumberExist(sInOutChannel.lCanActiveNumber(2), CShort(7)) Then .bChannelTypeAllowed = True
                ' Code 3 depends on the setup: a matching system name with NumberExist(4970, 7)
                ' true gives text 1323 and range 1..3 for form 24; otherwise hardware type 701
                ' gives text 921; any other setup leaves sRc unset and the type not allowed, so
                ' the fallback below supplies the text. Both IIf branches use the same text, so
                ' bLongText has no effect here.
                Case 3
                    'ch type = SSI (ID 14)
                    If sProperties.sSystemName = "Helios2" And NumberExist(4970, CShort(7)) Then  'Neuer Motordrehzahlsensor im Heli2
                        sRc = CStr(IIf(bLongText, sLanguage(1323), sLanguage(1323)))
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = 3
                        End If
                    Else
                        If sVersion.lHardwareTyp = 701 Then
                            'ch type = Genscore T1 AFR-Sensor
                            sRc = CStr(IIf(bLongText, sLanguage(921), sLanguage(921)))
                            .bChannelTypeAllowed = True
                            If wActivForm = 24 Then
                                .wMin = 1
                                .wMax = 1
                            ElseIf wActivForm = 25 Then
                                .wMin = 1
                                .wMax = 4
                            End If
                        Else
                            .bChannelTypeAllowed = False
                        End If
                    End If
                Case 4
                    'ch type = CanOpen
                    sRc = CStr(IIf(bLongText, sLanguage(920), sLanguage(1317)))
                    If NumberExist(sInOutChannel.lCANopenActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxCANopenSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxCANopenSwitchCount
                        End If
                    End If
                Case 5
                    'ch type = DeviceNet (ID 16)
                    sRc = CStr(IIf(bLongText, sLanguage(919), sLanguage(1316)))
                    If NumberExist(sInOutChannel.lDNActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxDeviceNetSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxDeviceNetSwitchCount
                        End If
                    End If
                Case 6
                    'ch type = Modbus  (ID 17)
                    sRc = CStr(IIf(bLongText, sLanguage(918), sLanguage(1315)))
                    If NumberExist(sInOutChannel.lMBActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxModbusSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxModbusSwitchCount
                        End If
                    End If
                Case 7
                    'ch type = SAE 1939  (ID 18)
                    sRc = CStr(IIf(bLongText, sLanguage(917), sLanguage(1314)))
                    If NumberExist(sInOutChannel.lSAEActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        ' For form 24 the upper bound is 2 only for one named system with
                        ' NumberExist(25950, 7) true, else 1, and AndAlso skips NumberExist when
                        ' the name differs; for form 25 it is 4 for generator-type systems, else
                        ' 1.
                        If wActivForm = 24 Then
                            .wMin = 1
                            If sProperties.sSystemName = "XIOS SCR" AndAlso NumberExist(25950, CShort(7)) Then
                                .wMax = 2 'LagerdruckSensor
                            Else
                                .wMax = 1
                            End If
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            If sProperties.bGeneratorType Then
                                'Listennummer für IO-Kanäle und Redundanzmodi
                                .wMax = 4
                            Else
                                .wMax = 1
                            End If
                        End If
                    End If
                Case 8
                    'Ch-Type = Norrolix-CanCM
                    If bLongText Then
                        sRc = sCanTypesLong(6)
                    Else
                        sRc = sCanTypesShort2(6)
                    End If
                    If NumberExist(sInOutChannel.lCanActiveNumber(6), CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCanCMSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCanCMSwitchCount
                        End If
                    End If
                Case 9
                    'Ch-Type = Norrolix-Can-Standard
                    sRc = CStr(IIf(bLongText, sLanguage(915), sLanguage(1312)))
                    ' Code 9 is enabled by a settings flag rather than by NumberExist and borrows
                    ' the general analog and digital input counts as its upper bounds.
                    If sProperties.bNorrolixCanOwnType Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxAnalogIn
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxDigitalIn
                        End If
                    End If
                Case 10
                    'Ch-Type = Wago     TEST added 14.08.2006
                    sRc = CStr(IIf(bLongText, sLanguage(1069), sLanguage(1311)))
                    If NumberExist(sInOutChannel.lWagoActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxWagoSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxWagoSwitchCount
                        End If
                    End If
                    'ChannelType 11 DMC-Redundanzablage action
                Case 11
                    sRc = CStr(IIf(bLongText, sLanguage(1309), sLanguage(1310)))
                    If NumberExist(sInOutChannel.lDMCActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        ' Codes 11 and 14 allow the single entry 1..1 for form 24 and set 0..0 for
                        ' form 25 while still reporting the type as allowed.
                        If wActivForm = 24 Then   'Parameters
                            .wMin = 1
                            .wMax = 1
                        ElseIf wActivForm = 25 Then
                            .wMin = 0
                            .wMax = 0
                        End If
                    End If
                Case 12
                    ' Channeltype = NORROLIX_CanIM
                    If bLongText Then
                        sRc = sCanTypesLong(3)
                    Else
                        sRc = sCanTypesShort2(3)
                    End If
                    If NumberExist(sInOutChannel.lCanActiveNumber(3), CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCanIMSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCanIMSwitchCount
                        End If
                    End If
                Case 13
                    'ch Type = iceni
                    sRc = If(bLongText, sLanguage(1417), sLanguage(1416))
                    If NumberExist(sInOutChannel.lIceniActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxIceniSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxIceniSwitchCount
                        End If
                    End If
                Case 14
                    'ch type = Special
                    If bLongText Then
                        sRc = sCanTypesLong(15)
                    Else
                        sRc = sCanTypesShort2(15)
                    End If
                    If NumberExist(sInOutChannel.lCanActiveNumber(15), CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then 'letzten COB aus Emcy berechnen
                            .wMin = 1
                            .wMax = 1 'Dummy Message
                        ElseIf wActivForm = 25 Then
                            .wMin = 0
                            .wMax = 0
                        End If
                    End If
                Case 15
                    'ch type = Frequenzeingang
                    sRc = CStr(IIf(bLongText, sLanguage(1511), sLanguage(1512)))
                    If sInOutChannel.wMaxFreqInCount > 0 Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxFreqIn
                        End If
                    End If
                Case 16
                    'ch type = ModbusTCP (ID ??)
                    sRc = CStr(IIf(bLongText, sLanguage(1662), sLanguage(1663)))
                    If NumberExist(sInOutChannel.lMBTCPActiveNumber, CShort(7)) Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxModbusTCPSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxModbusTCPSwitchCount
                        End If
                    End If
                Case 17
                    'Ch-Type = Norrolix-Comm-Steckeingänge
                    sRc = CStr(IIf(bLongText, sLanguage(1839), sLanguage(1840)))
                    ' Code 17 is likewise enabled by a settings flag, but uses its own sensor and
                    ' switch counts as bounds.
                    If sGovernor.bNorrolixCommInputs Then
                        .bChannelTypeAllowed = True
                        If wActivForm = 24 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCommSensorCount
                        ElseIf wActivForm = 25 Then
                            .wMin = 1
                            .wMax = sInOutChannel.wMaxNorrolixCommSwitchCount
                        End If
                    End If
                Case 18
                    'Ch-Type = Komparator
                    sRc = CStr(IIf(bLongText, sLanguage(1909), sLanguage(1908)))
                    ' The comparator type is always allowed, with the single index 1..1 for form
                    ' 24 only.
                    .bChannelTypeAllowed = True
                    If wActivForm = 24 Then
                        .wMin = 1
                        .wMax = 1
                    End If
                Case Else
                    sRc = sLanguage(934) & " " & CStr(wType)
            End Select

            ' Reached when a case left sRc unset, as code 3 can, or took it from a text slot
            ' holding Nothing; the result is then the undefined-type text followed by the code,
            ' e.g. the text plus " 3".
            If IsNothing(sRc) Then
                sRc = sLanguage(934) & " " & CStr(wType) '34 text:= notdef
            End If
        End With
        Return sRc
    End Function
    ''' <summary>
    ''' Copies the Values of Work- to Reference-List and vice versa
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub SwitchRefOrWorkPage()
        ' Toggles between the reference and the working page of parameter values, keeping a
        ' snapshot of each in sParValueRef and sParValueWork. Order: snapshot the page being left,
        ' call SetRefOrWorkPage, flip bRefOrWorkPage only if it returned 0, restore the target
        ' page's snapshot if one exists, reload all list values, then rebuild and recheck access.
        ' On failure the flag and parameters stay as they were; only the new snapshot remains.
        Dim lReturn As Integer
        Dim bRefPage As Boolean
        Dim sMsg As String = ""
        Dim i As Integer
        Dim sCaption As String = ""

        ' Only when leaving the working page: a result of 2 from CheckParamsOnlineChanged cancels
        ' the switch before anything is changed.
        If bRefOrWorkPage = False Then
            If (CheckParamsOnlineChanged(False) = 2) Then
                Exit Sub
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'Neue Zustand ermitteln
        bRefPage = Not (bRefOrWorkPage)

        'Aktuelle Values in Array schreiben
        If bRefOrWorkPage = True Then
            ' The array of the page being left (bRefOrWorkPage still holds the old value) receives
            ' the values; ReDim without Preserve discards that page's previous snapshot, and
            ' element 0 stays unused. Example: on the working page with sParams(1..50), those 50
            ' values go to sParValueWork(1..50).
            ReDim sParValueRef(UBound(sParams))
            For i = 1 To UBound(sParams)
                sParValueRef(i) = sParams(i).fValue
            Next
        Else
            ReDim sParValueWork(UBound(sParams))
            For i = 1 To UBound(sParams)
                sParValueWork(i) = sParams(i).fValue
            Next
        End If

        ' A nonzero result aborts with a warning whose caption still names the current page,
        ' because the flag has not been flipped yet.
        lReturn = SetRefOrWorkPage(bRefPage)
        If lReturn <> 0 Then
            sMsg = sLanguage(1337)
            Cursor.Current = System.Windows.Forms.Cursors.Default
            If bRefOrWorkPage Then
                sCaption = sLanguage(1330)
            Else
                sCaption = sLanguage(1335)
            End If
            Call NORROLIXMsgBox(sMsg, MB_ICONWARNING, sCaption, -1)
            Exit Sub
        End If

        bRefOrWorkPage = bRefPage

        ' A snapshot counts as present when its upper bound is above 0; only indices up to
        ' lParamMaxIndex and parameters outside list 1 are restored, so list-1 values keep what
        ' they had.
        If (bRefOrWorkPage And UBound(sParValueRef) > 0) Or (Not (bRefOrWorkPage) And UBound(sParValueWork) > 0) Then
            For i = 1 To UBound(sParams)
                If i <= lParamMaxIndex And sParams(i).wListNumber <> 1 Then
                    If bRefOrWorkPage Then
                        sParams(i).fValue = sParValueRef(i)
                    Else
                        sParams(i).fValue = sParValueWork(i)
                    End If
                End If
            Next
            ' After restoring, all list values are fetched again under a waiting window.
            Call ShowWaitingWindow(eWaitingRoutine.eGetAllListValues, sLanguage(1336), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
        End If
        If bRefOrWorkPage Then
            sMsg = sLanguage(1305)
        Else
            sMsg = sLanguage(1339)
        End If
        ' Runs both after a restore and when no snapshot existed, so displays and access rights
        ' follow the new page after every successful switch.
        Call AllValuesRebuild()
        Call GetParameterAccess(True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If bRefOrWorkPage Then
            sCaption = sLanguage(1330)
        Else
            sCaption = sLanguage(1335)
        End If
        Call NORROLIXMsgBox(sMsg, MB_ICONWARNING, sCaption, -1)
    End Sub
    ''' <summary>
    ''' Replaces the parameter setup with a single SAE J1939 definition: sParams is emptied to
    ''' element 0 before MakeSAEDefinition runs, lListIndex entries 0 and 1 get 1 and entries 2 to 4
    ''' get 2, lParamIndex is cleared, and AllListsRebuild then rebuilds the lists from this state.
    ''' </summary>
    Sub InitSAEJ1939()
        ReDim sParams(0)
        Call MakeSAEDefinition(2000, "MySpeed", "rpm", 0, 65536, 0, 8192, 1)
        lListIndex(0) = 1
        lListIndex(1) = 1
        lListIndex(2) = 2
        lListIndex(3) = 2
        lListIndex(4) = 2
        Call lParamIndex.Clear()
        Call AllListsRebuild(False, False)
    End Sub

End Module
