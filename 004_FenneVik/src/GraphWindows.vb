''' <summary>Routines the time graph (frmGraphT) and the X-Y graph (frmGraphX) share.</summary>
Friend Module GraphWindows

    ''' <summary>Composite format ("{0:0.0}") for String.Format from the format a graph keeps (also for recorder data).</summary>
    Friend Function GetGraphValueFormat(ByVal bHexValue As Boolean, ByVal sFormat As String) As String
        If bHexValue Then Return "{0:X}"
        If String.IsNullOrEmpty(sFormat) Then Return "{0}"
        Return "{0:" & sFormat & "}"
    End Function

    ''' <summary>fValue as text in the format a graph keeps (also for recorder data).</summary>
    Friend Function GetGraphValueText(ByVal bHexValue As Boolean, ByVal sFormat As String, ByVal fValue As Double) As String
        If bHexValue Then Return "0x" & Hex(CLng(fValue))
        If String.IsNullOrEmpty(sFormat) Then Return CStr(fValue)
        Return Format(fValue, sFormat)
    End Function

    ''' <summary>
    ''' Zoom level wFrom + 1 from the rectangle fX1..fX2 / fY1..fY2 drawn in the window of level wFrom
    ''' (fW x fH pixels): its X range and the value range of each of the wMaxGraph curves.
    ''' </summary>
    Friend Sub MakeNextZoomLevel(ByVal wFrom As Integer, ByVal fX1 As Double, ByVal fX2 As Double, ByVal fY1 As Double, ByVal fY2 As Double, ByVal fW As Double, ByVal fH As Double, ByVal wMaxGraph As Integer, ByVal fZoomLevelXStart() As Double, ByVal fZoomLevelXEnd() As Double, ByVal fZoomLevelMin(,) As Double, ByVal fZoomLevelMax(,) As Double)
        Dim fSpan As Double = fZoomLevelXEnd(wFrom) - fZoomLevelXStart(wFrom)
        fZoomLevelXStart(wFrom + 1) = fZoomLevelXStart(wFrom) + fSpan * fX1 / fW
        fZoomLevelXEnd(wFrom + 1) = fZoomLevelXStart(wFrom) + fSpan * fX2 / fW
        For i As Integer = 0 To wMaxGraph - 1
            Dim fRange As Double = fZoomLevelMax(wFrom, i) - fZoomLevelMin(wFrom, i)
            fZoomLevelMax(wFrom + 1, i) = fZoomLevelMin(wFrom, i) + fRange * (fH - fY1) / fH
            fZoomLevelMin(wFrom + 1, i) = fZoomLevelMin(wFrom, i) + fRange * (fH - fY2) / fH
        Next
    End Sub

    ''' <summary>Lays the zoom window picZoom over the graph window picArea and clears it; its drawing width and height go to fGraphZoomXmax / fGraphZoomYmax.</summary>
    Friend Sub ShowZoomWindow(ByVal picZoom As BufferedDraw, ByVal picArea As BufferedDraw, ByRef fGraphZoomXmax As Double, ByRef fGraphZoomYmax As Double)
        picZoom.Location = picArea.Location
        picZoom.Size = picArea.Size
        picZoom.BackColor = picArea.BackColor
        picZoom.Visible = True
        picZoom.BringToFront()
        fGraphZoomXmax = picZoom.ClientRectangle.Width
        fGraphZoomYmax = picZoom.ClientRectangle.Height - 1
        picZoom.Graphics.Clear(picZoom.BackColor)
    End Sub

End Module
