''' <summary>
''' Converts colours between packed COLORREF values and hue/saturation/value triples so that a
''' colour's brightness can be scaled. OleTranslateColor resolves system colours to RGB.
''' RGBColorToHSV unpacks the bytes, and RGBtoHSV gives hue in degrees and saturation and value in
''' percent. HSVtoRGB and HSVtoRGBColor go the other way, and ChangeColorBrightness chains both
''' directions, changing only the value. sGraphConvert_struct holds minimum and maximum arrays plus
''' an X range, and the arrays need Initialize before use.
''' </summary>
Module Grafikroutinen
    Function OleTranslateColor(ByVal lOleColor As Integer, ByVal lHPalette As Integer, ByRef lColorRef As Integer) As Integer
        ' Managed stand-in for oleaut32: an OLE colour (a COLORREF, or &H800000nn for system colour nn)
        ' becomes a plain COLORREF &H00BBGGRR. Returns 0 (S_OK).
        Dim eSysColors() As KnownColor = {KnownColor.ScrollBar, KnownColor.Desktop, KnownColor.ActiveCaption, KnownColor.InactiveCaption,
            KnownColor.Menu, KnownColor.Window, KnownColor.WindowFrame, KnownColor.MenuText, KnownColor.WindowText, KnownColor.ActiveCaptionText,
            KnownColor.ActiveBorder, KnownColor.InactiveBorder, KnownColor.AppWorkspace, KnownColor.Highlight, KnownColor.HighlightText,
            KnownColor.Control, KnownColor.ControlDark, KnownColor.GrayText, KnownColor.ControlText, KnownColor.InactiveCaptionText,
            KnownColor.ControlLightLight, KnownColor.ControlDarkDark, KnownColor.ControlLight, KnownColor.InfoText, KnownColor.Info,
            KnownColor.Control, KnownColor.HotTrack, KnownColor.GradientActiveCaption, KnownColor.GradientInactiveCaption,
            KnownColor.MenuHighlight, KnownColor.MenuBar}
        ' Only a high byte of exactly &H80 marks a system colour; its low three bytes index
        ' eSysColors, so &H80000005 picks index 5, KnownColor.Window.
        If (lOleColor And &HFF000000) = &H80000000 Then
            ' The table holds 31 entries, indices 0 to 30; a higher index returns E_INVALIDARG and
            ' leaves lColorRef unchanged.
            If (lOleColor And &HFFFFFF) > UBound(eSysColors) Then Return -2147024809 ' E_INVALIDARG
            ' Rebuilding the colour from its ARGB value keeps only the channel bytes, which
            ' ToWin32 packs with red in the low byte.
            lColorRef = ColorTranslator.ToWin32(Color.FromArgb(Color.FromKnownColor(eSysColors(lOleColor And &HFFFFFF)).ToArgb))
        Else
            ' Any other value is taken as a COLORREF already, and masking drops its high byte.
            lColorRef = lOleColor And &HFFFFFF
        End If
        Return 0
    End Function
    Public Structure sGraphConvert_struct
        Dim fGraphMin() As Double
        Dim fGraphMax() As Double

        Dim fXMin As Double
        Dim fXMax As Double
        ''' <summary>
        ''' The arrays stay Nothing until this runs; ReDim to 100 gives 101 elements, indices 0 to
        ''' 100.
        ''' </summary>
        Sub Initialize()
            ReDim fGraphMin(100)
            ReDim fGraphMax(100)
        End Sub
    End Structure

    Public Sub RGBColorToHSV(ByVal Color As Integer, ByRef rh As Short, ByRef rs As Short, ByRef rv As Short)
        Dim R As Short
        Dim G As Short
        Dim b As Short

        ' Color is ByVal, so writing the translated COLORREF back into it changes only the local
        ' copy.
        OleTranslateColor(Color, 0, Color)
        ' COLORREF is &H00BBGGRR, so repeated Mod and \ 256 peel off red, then green, then blue:
        ' &H0080FF gives R 255, G 128, B 0.
        R = (Color Mod 256)
        Color = Color \ 256
        G = (Color Mod 256)
        Color = Color \ 256
        b = (Color Mod 256)
        RGBtoHSV(R, G, b, rh, rs, rv)
    End Sub

    Public Sub RGBtoHSV(ByVal R As Short, ByVal G As Short, ByVal b As Short, ByRef rh As Short, ByRef rs As Short, ByRef rv As Short)
        Dim c, D, E As Double
        Dim F As Double
        Dim MinVal, H, J, k, L As Double
        Dim Temp(2) As Double

        c = R / 255
        D = G / 255
        E = b / 255
        Temp(0) = c
        Temp(1) = D
        Temp(2) = E
        ' F serves as the value and MinVal as the low end of the spread; J = (F - MinVal) / F is
        ' the saturation, left at 0 for black.
        F = zMax(Temp)
        MinVal = zMin(Temp)
        L = F
        If Not (F = 0) Then
            J = (F - MinVal) / F
        End If
        ' Zero saturation means grey, which has no defined hue; -1 marks that case, and HSVtoRGB
        ' ignores hue whenever saturation is 0.
        If J = 0 Then
            H = -1
        Else
            k = F - MinVal
            ' Case order decides ties, with red winning over green and green over blue. For R 255,
            ' G 128, B 0 this gives F 1 and k 1, so H = 0.502 * 60 ≈ 30, and the outputs are rh
            ' 30, rs 100, rv 100.
            Select Case F
                Case c
                    H = (D - E) / k
                Case D
                    H = 2 + (E - c) / k
                Case Else
                    H = 4 + (c - D) / k
            End Select
            H = H * 60
            If H < 0 Then
                H = H + 360
            End If
        End If
        ' Assigning a Double to a Short rounds, and halves go to the even number.
        rh = H
        rs = J * 100
        rv = L * 100
    End Sub

    Public Function HSVtoRGBColor(ByVal h As Short, ByVal s As Short, ByVal v As Short) As Integer
        Dim R As Short
        Dim G As Short
        Dim b As Short

        HSVtoRGB(h, s, v, R, G, b)
        HSVtoRGBColor = RGB(R, G, b)
    End Function

    Public Sub HSVtoRGB(ByVal h As Short, ByVal s As Short, ByVal v As Short, ByRef rR As Short, ByRef rG As Short, ByRef rB As Short)
        Dim Hh, Sat, S1, V1, V2, VS1, sxs As Double
        Dim ps As Short

        ' Saturation and value arrive in percent and are scaled to 0 to 1 first.
        Sat = s / 100
        V1 = v / 100
        If Sat = 0 Then
            rR = V1 * 255
            rG = V1 * 255
            rB = V1 * 255
        Else
            ' Hue is split into a sector ps (0 to 5) and a fraction S1 within it; V2, VS1 and sxs
            ' are the three intermediate channel levels. For h 30, s 100, v 100 this gives ps 0,
            ' S1 0.5, V2 0 and sxs 0.5, so R 255, G 128 (127.5 rounds to even) and B 0.
            h = h Mod 360
            Hh = h / 60
            ps = Int(Hh)
            S1 = Hh - ps
            V2 = V1 * (1 - Sat)
            VS1 = V1 * (1 - Sat * S1)
            sxs = V1 * (1 - Sat * (1 - S1))

            Select Case ps
                Case 0
                    rR = V1 * 255
                    rG = sxs * 255
                    rB = V2 * 255
                Case 1
                    rR = VS1 * 255
                    rG = V1 * 255
                    rB = V2 * 255
                Case 2
                    rR = V2 * 255
                    rG = V1 * 255
                    rB = sxs * 255
                Case 3
                    rR = V2 * 255
                    rG = VS1 * 255
                    rB = V1 * 255
                Case 4
                    rR = sxs * 255
                    rG = V2 * 255
                    rB = V1 * 255
                Case Else
                    rR = V1 * 255
                    rG = V2 * 255
                    rB = VS1 * 255
            End Select
        End If
    End Sub

    Private Function zMin(ByRef Values() As Double) As Double
        Dim fMin As Double
        Dim x As Short

        fMin = Values(0)
        ' Only indices 0 to 2 are examined, so Values needs at least three elements, and any
        ' beyond those are ignored.
        For x = 1 To 2
            If Values(x) < fMin Then
                fMin = Values(x)
            End If
        Next x
        zMin = fMin
    End Function

    Public Function ChangeColorBrightness(ByVal lColor As Integer, ByVal fFactor As Double) As Integer
        Dim wS, wH, wV As Short

        RGBColorToHSV(lColor, wH, wS, wV)
        ' Only the value changes, while hue and saturation round-trip. For &H0080FF with factor
        ' 0.5, V goes from 100 to 50 and HSVtoRGB yields R 128, G 64, B 0.
        wV = (wV * fFactor)
        ChangeColorBrightness = HSVtoRGBColor(wH, wS, wV)
    End Function
End Module
