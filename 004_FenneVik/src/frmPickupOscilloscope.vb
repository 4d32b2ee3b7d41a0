''' <summary>
''' Sliding recorder of a pickup signal (Grafik > Pickup-Oszilloskop): choose a pickup or speed
''' parameter of the loaded .par definition; while running and online it is read from the unit
''' every 100 ms and the last samples are drawn, the newest at the right edge.
''' </summary>
Friend Class frmPickupOscilloscope

  Private Const sSection As String = "PickupOscilloscope"
  ''' <summary>
  ''' Cap on the sample buffer. The paint routine also uses it as the horizontal scale, so each
  ''' sample gets a fixed slot of width / wMaxSamples, and a buffer that is not yet full is drawn
  ''' against the right edge only.
  ''' </summary>
  Private Const wMaxSamples As Integer = 600
  Private oSamples As New List(Of Double)
  ''' <summary>
  ''' Parameter numbers in the same order as the cmbParam items, because both lists are filled
  ''' together in Load. The combo's SelectedIndex therefore indexes this list directly in the Tick
  ''' handler.
  ''' </summary>
  Private oNumbers As New List(Of Integer)

  Private Sub frmPickupOscilloscope_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Tag = eWindows.ePickup_Oszi_gl
    cmbParam.Items.Clear()
    oNumbers.Clear()
    If sParams IsNot Nothing Then
      For i As Integer = 0 To UBound(sParams)
        If sParams(i) Is Nothing OrElse sParams(i).sName Is Nothing Then Continue For
        ' The match is a case-insensitive substring test, so any parameter whose name contains
        ' "Pickup" or "Speed" (for example "SpeedLimit") is offered.
        If InStr(sParams(i).sName, "Pickup", CompareMethod.Text) > 0 Or InStr(sParams(i).sName, "Speed", CompareMethod.Text) > 0 Then
          oNumbers.Add(sParams(i).lNumber)
          cmbParam.Items.Add(CStr(sParams(i).lNumber) & "  " & sParams(i).sName)
        End If
      Next
    End If
    ' Setting the index raises SelectedIndexChanged, which clears the samples before the first
    ' tick.
    If cmbParam.Items.Count > 0 Then cmbParam.SelectedIndex = 0
    Files.IniLoadPos(Me, sSection)
    SetLanguageText()
    bPickupOscilloscope = True
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    If gfrmMain IsNot Nothing Then Me.Text = Replace(gfrmMain.MenuItemPickupOscilloscope.Text, "&", "")
    cmdClose.Text = sLanguage(168)
  End Sub

  Private Sub chkRun_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRun.CheckedChanged
    tmrScope.Enabled = chkRun.Checked
  End Sub

  Private Sub cmbParam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbParam.SelectedIndexChanged
    ' The buffer is emptied so that samples of the previous parameter are not drawn together with
    ' those of the new one.
    oSamples.Clear()
    picScope.Invalidate()
  End Sub

  Private Sub tmrScope_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScope.Tick
    If Not bOnline Or cmbParam.SelectedIndex < 0 Then Exit Sub
    Dim lNumber As Integer = oNumbers(cmbParam.SelectedIndex)
    ' If the read fails, the tick adds no sample, so the curve just pauses instead of recording a
    ' placeholder value.
    If Not GetValue(lNumber, False) Then Exit Sub
    Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
    If lIndex < 0 Then Exit Sub
    oSamples.Add(sParams(lIndex).fValue)
    ' The buffer holds at most wMaxSamples values: the 601st sample drops the oldest one.
    If oSamples.Count > wMaxSamples Then oSamples.RemoveAt(0)
    lblValue.Text = GetConfigGridValueText(lIndex) & " " & sParams(lIndex).sUnit
    picScope.Invalidate()
  End Sub

  ''' <summary>
  ''' Draws the samples scaled between their minimum and maximum, with a middle grid line.
  ''' </summary>
  Private Sub picScope_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picScope.Paint
    Dim lWidth As Integer = picScope.ClientSize.Width
    Dim lHeight As Integer = picScope.ClientSize.Height
    ' The middle line is drawn even when there are fewer than two samples, because DrawLines needs
    ' at least two points.
    e.Graphics.DrawLine(Pens.DimGray, 0, lHeight \ 2, lWidth, lHeight \ 2)
    If oSamples.Count < 2 Then Exit Sub
    Dim fMin As Double = oSamples.Min()
    Dim fMax As Double = oSamples.Max()
    ' For a flat signal the range is forced to 1 to avoid dividing by zero, so the curve lies on
    ' the bottom line and the top label shows the minimum plus 1.
    If fMax = fMin Then fMax = fMin + 1
    Dim oPoints(oSamples.Count - 1) As PointF
    For i As Integer = 0 To oSamples.Count - 1
      ' The newest sample sits at x = lWidth, and each older one is lWidth/600 further left.
      ' Example: with width 600 and 3 samples, x is 598, 599 and 600. The minimum maps to y =
      ' lHeight-4 and the maximum to y = 4.
      oPoints(i) = New PointF(CSng(lWidth - (oSamples.Count - 1 - i) * lWidth / wMaxSamples), CSng((lHeight - 4) - (oSamples(i) - fMin) / (fMax - fMin) * (lHeight - 8)))
    Next
    e.Graphics.DrawLines(Pens.Lime, oPoints)
    e.Graphics.DrawString(Format(fMax, "0.###"), picScope.Font, Brushes.White, 2, 2)
    e.Graphics.DrawString(Format(fMin, "0.###"), picScope.Font, Brushes.White, 2, lHeight - 16)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmPickupOscilloscope_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmPickupOscilloscope_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' The timer is stopped first, so no tick runs against the closing form. The flag is then
    ' cleared.
    tmrScope.Enabled = False
    Files.IniSavePos(Me, sSection)
    bPickupOscilloscope = False
  End Sub

End Class
