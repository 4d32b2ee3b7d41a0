Imports C1.C1Preview

Partial Friend Class frmMap

    ''' <summary>The map drawn last (CalculateMap): Z over a regular grid from the X/Y limits.</summary>
    Dim fMapGrid(,) As Double

#Region "Maps"

    ''' <summary>
    ''' Prepares the value store of every map and lists the maps of this mode (edit or measured)
    ''' in cmbMap; wMapIndex falls to the first listed map when it names none. bRead: the values of
    ''' the map shown are read again. False when the parameter file has no such map.
    ''' </summary>
    Private Function InitAllMaps(ByVal bRead As Boolean) As Boolean
        Dim lFirst As Integer = -1
        Dim sItem As Definitionen.Comboboxstructur
        ' Without a parameter definition file read there are no maps.
        If sMap Is Nothing Then Return False
        bMapFormActualize = True
        cmbMap.Items.Clear()
        If wMapIndex <= 0 Then LoadIniMapIndex()
        For i As Integer = 0 To wMaxMapCount
            If sMap(i).sName = "" OrElse sMap(i).sParam.X Is Nothing Then Continue For
            With fMapValue(i)
                ReDim .X(sMap(i).sMaxParCount.X)
                ReDim .Y(sMap(i).sMaxParCount.Y)
                ReDim .z(sMap(i).sMaxParCount.X, sMap(i).sMaxParCount.Y)
                ' Free rows and columns hold the largest X / Y the parameters allow.
                .fXDefaultValue = ParamLimit(sMap(i).sParam.X(sMap(i).sMaxParCount.X), True)
                .fYDefaultValue = ParamLimit(sMap(i).sParam.Y(sMap(i).sMaxParCount.Y), True)
            End With
            If sMap(i).bShowMeasurements <> bMeasOrEditMap Then Continue For
            sItem.lItemdata = i
            sItem.sListName = sMap(i).sName
            cmbMap.Items.Add(sItem)
            If lFirst < 0 Then lFirst = i
        Next
        If lFirst < 0 Then
            bMapFormActualize = False
            Return False
        End If
        If wMapIndex < 0 Or wMapIndex > wMaxMapCount OrElse sMap(wMapIndex).sName = "" OrElse sMap(wMapIndex).bShowMeasurements <> bMeasOrEditMap Then wMapIndex = CShort(lFirst)
        For k As Integer = 0 To cmbMap.Items.Count - 1
            If CType(cmbMap.Items(k), Definitionen.Comboboxstructur).lItemdata = wMapIndex Then cmbMap.SelectedIndex = k
        Next
        bMapFormActualize = False
        If bRead Then LoadMapData(wMapIndex, False, -1)
        Return True
    End Function

    ''' <summary>
    ''' Shows the map chosen in cmbMap: axis limits (saved ones or the parameters'), names and
    ''' units, its values from the unit, the grid and the picture.
    ''' </summary>
    Private Sub NewMap()
        Dim sSection As String
        Dim lNumbers() As Integer
        Try
            If cmbMap.SelectedIndex >= 0 Then wMapIndex = CShort(CType(cmbMap.SelectedItem, Definitionen.Comboboxstructur).lItemdata)
            bMapFormInit = True
            With sMap(wMapIndex)
                sMsgBoxTitle = .sName
                lNumbers = New Integer() {.sParam.X(0), .sParam.Y(0), .sParam.Z(0)}
                Dim oNames() As Label = {lblXPar, lblYPar, lblZPar}
                Dim oUnits() As Label = {lblXUnit, lblYUnit, lblZUnit}
                sSection = If(bMeasOrEditMap, "MeasMap", "Map") & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(CStr(wMapIndex))
                Dim sAxis() As String = {"X", "Y", "Z"}
                For a As Integer = 0 To 2
                    Dim lIndex As Integer = GetParamIndexOfNumber(lNumbers(a))
                    Graph(a).p_min = If(lIndex > 0, sParams(lIndex).fParMin, 0)
                    Graph(a).p_max = If(lIndex > 0, sParams(lIndex).fParMax, 1)
                    If Graph(a).p_max <= Graph(a).p_min Then Graph(a).p_max = Graph(a).p_min + 1
                    Graph(a).g_min = CDbl(GetRegistry(sSection, "Limit" & sAxis(a) & "Min", Graph(a).p_min))
                    Graph(a).g_max = CDbl(GetRegistry(sSection, "Limit" & sAxis(a) & "Max", Graph(a).p_max))
                    If Graph(a).g_max <= Graph(a).g_min Then
                        Graph(a).g_min = Graph(a).p_min
                        Graph(a).g_max = Graph(a).p_max
                    End If
                    txtMin(a).Text = CStr(Graph(a).g_min)
                    txtMin(a).Tag = txtMin(a).Text
                    txtMax(a).Text = CStr(Graph(a).g_max)
                    txtMax(a).Tag = txtMax(a).Text
                    oNames(a).Text = If(lIndex > 0, sParams(lIndex).sName, "")
                    oUnits(a).Text = If(lIndex > 0, sParams(lIndex).sUnit, "")
                Next
                chkGridMode.CheckState = CType(CInt(GetRegistry(sSection, "Grid", CInt(chkGridMode.CheckState))), CheckState)
                wMapMode = If(chkGridMode.Checked, kCornerMode, kGridMode)
                chkCornerPoints.CheckState = CType(CInt(GetRegistry(sSection, "Points", CInt(chkCornerPoints.CheckState))), CheckState)
                chkInterpol.CheckState = CType(CInt(GetRegistry(sSection, "Intpol", CInt(chkInterpol.CheckState))), CheckState)
                chkActivateMap.Visible = (.lActivateParam <> 0)
                If .lActivateParam <> 0 Then
                    If bOnline Then GetValue(.lActivateParam)
                    Dim lAct As Integer = GetParamIndexOfNumber(.lActivateParam)
                    chkActivateMap.CheckState = If(lAct > 0 AndAlso sParams(lAct).fValue <> 0, CheckState.Checked, CheckState.Unchecked)
                End If
            End With
            LoadMapData(wMapIndex, False, -1)
            fMapValue(wMapIndex).bValuesChanged = False
            cmdSendData.Enabled = False
            SetMapPoints()
            PaintMapNew()
            CheckShowCurrentPoint()
            If sVersion.lHardwareTyp = 610 Then CheckForMap()
            SaveIniMapIndex()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            bMapFormInit = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills the values of map wIndex: from fClipMapValue (bUseClipboardValues; wAxis -1 all,
    ''' 0 X, 1 Y, 2 Z) or from the unit (online) / the parameter table.
    ''' </summary>
    Private Sub LoadMapData(ByVal wIndex As Integer, ByVal bUseClipboardValues As Boolean, ByVal wAxis As Integer)
        With sMap(wIndex)
            If bUseClipboardValues Then
                If fClipMapValue.X Is Nothing Then Exit Sub
                For x As Integer = 0 To Math.Min(.sMaxParCount.X, UBound(fClipMapValue.X))
                    If (wAxis = -1 Or wAxis = 0) And .bChangeXAllowed Then fMapValue(wIndex).X(x) = fClipMapValue.X(x)
                Next
                For y As Integer = 0 To Math.Min(.sMaxParCount.Y, UBound(fClipMapValue.Y))
                    If (wAxis = -1 Or wAxis = 1) And .bChangeYAllowed Then fMapValue(wIndex).Y(y) = fClipMapValue.Y(y)
                Next
                If (wAxis = -1 Or wAxis = 2) And .bChangeZAllowed And fClipMapValue.z IsNot Nothing Then
                    For y As Integer = 0 To Math.Min(.sMaxParCount.Y, UBound(fClipMapValue.z, 2))
                        For x As Integer = 0 To Math.Min(.sMaxParCount.X, UBound(fClipMapValue.z, 1))
                            fMapValue(wIndex).z(x, y) = fClipMapValue.z(x, y)
                        Next
                    Next
                End If
                Exit Sub
            End If
            If bOnline Then
                Dim oNumbers As New List(Of Integer)
                oNumbers.AddRange(.sParam.X.Take(.sMaxParCount.X + 1))
                oNumbers.AddRange(.sParam.Y.Take(.sMaxParCount.Y + 1))
                oNumbers.AddRange(.sParam.Z.Take((.sMaxParCount.X + 1) * (.sMaxParCount.Y + 1)))
                oNumbers.RemoveAll(Function(n) n = 0)
                For lStart As Integer = 0 To oNumbers.Count - 1 Step 32
                    GetManyValues(oNumbers.Skip(lStart).Take(32).ToArray)
                Next
            End If
            For x As Integer = 0 To .sMaxParCount.X
                Dim lIndex As Integer = GetParamIndexOfNumber(.sParam.X(x))
                If lIndex > 0 Then fMapValue(wIndex).X(x) = sParams(lIndex).fValue
            Next
            For y As Integer = 0 To .sMaxParCount.Y
                Dim lIndex As Integer = GetParamIndexOfNumber(.sParam.Y(y))
                If lIndex > 0 Then fMapValue(wIndex).Y(y) = sParams(lIndex).fValue
                For x As Integer = 0 To .sMaxParCount.X
                    lIndex = GetParamIndexOfNumber(.sParam.Z(y * (.sMaxParCount.X + 1) + x))
                    fMapValue(wIndex).z(x, y) = If(lIndex > 0, sParams(lIndex).fValue, .fDefault)
                Next
            Next
        End With
    End Sub

    ''' <summary>Reads the values of the map shown from the unit.</summary>
    Private Sub GetMap()
        LoadMapData(wMapIndex, False, -1)
        SetMapPoints()
    End Sub

    ''' <summary>The values of the map in the grid: row 0 the X points, column 0 the Y points, Z between.</summary>
    Private Sub SetMapPoints()
        Try
            With sMap(wMapIndex)
                FlxGrd.Cols.Count = .sMaxParCount.X + 2
                FlxGrd.Rows.Count = .sMaxParCount.Y + 2
                FlxGrd(0, 0) = ""
                For x As Integer = 0 To .sMaxParCount.X
                    FlxGrd(0, x + 1) = GetParamFormatByNumber(.sParam.X(x), fMapValue(wMapIndex).X(x), False)
                Next
                For y As Integer = 0 To .sMaxParCount.Y
                    FlxGrd(y + 1, 0) = GetParamFormatByNumber(.sParam.Y(y), fMapValue(wMapIndex).Y(y), False)
                    For x As Integer = 0 To .sMaxParCount.X
                        FlxGrd(y + 1, x + 1) = GetParamFormatByNumber(.sParam.Z(y * (.sMaxParCount.X + 1) + x), fMapValue(wMapIndex).z(x, y), False)
                    Next
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The map over a regular grid between the X/Y limits (txtMin/txtMax), interpolated between
    ''' the used points (Intpol3D), for the chart: a mesh of its grid lines in the mode of chkGridMode,
    ''' else the filled surface.
    ''' </summary>
    Private Sub CalculateMap()
        Try
            For a As Integer = 0 To 2
                If IsNumeric(txtMin(a).Text) Then Graph(a).g_min = TextToDouble(txtMin(a).Text)
                If IsNumeric(txtMax(a).Text) Then Graph(a).g_max = TextToDouble(txtMax(a).Text)
            Next
            If wUsedPointsX < 1 Or wUsedPointsY < 1 Then Exit Sub
            Const kSteps As Integer = 20
            ReDim fMapGrid(kSteps, kSteps)
            For ix As Integer = 0 To kSteps
                For iy As Integer = 0 To kSteps
                    Dim fX As Double = Graph(0).g_min + (Graph(0).g_max - Graph(0).g_min) * ix / kSteps
                    Dim fY As Double = Graph(1).g_min + (Graph(1).g_max - Graph(1).g_min) * iy / kSteps
                    fMapGrid(ix, iy) = MapValueAt(fX, fY)
                Next
            Next
            Chrt3D.ChartGroups(0).Elevation.IsMeshed = (wMapMode = kCornerMode)
            Chrt3D.ChartGroups(0).Elevation.IsShaded = (wMapMode <> kCornerMode)
            Chrt3D.ChartGroups(0).ChartData.SetGrid = New C1.Win.C1Chart3D.Chart3DDataSetGrid(Graph(0).g_min, Graph(1).g_min, (Graph(0).g_max - Graph(0).g_min) / kSteps, (Graph(1).g_max - Graph(1).g_min) / kSteps, fMapGrid)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Z of the map shown at fX/fY: bilinear between the used points, held at the edges.</summary>
    Private Function MapValueAt(ByVal fX As Double, ByVal fY As Double) As Double
        With fMapValue(wMapIndex)
            Dim ix As Integer = 0, iy As Integer = 0
            While ix < wUsedPointsX - 2 AndAlso fX > .X(ix + 1)
                ix += 1
            End While
            While iy < wUsedPointsY - 2 AndAlso fY > .Y(iy + 1)
                iy += 1
            End While
            If wUsedPointsX = 1 And wUsedPointsY = 1 Then Return .z(0, 0)
            Dim ix2 As Integer = Math.Min(ix + 1, wUsedPointsX - 1), iy2 As Integer = Math.Min(iy + 1, wUsedPointsY - 1)
            Dim tx As Double = If(.X(ix2) = .X(ix), 0, Math.Max(0, Math.Min(1, (fX - .X(ix)) / (.X(ix2) - .X(ix)))))
            Dim ty As Double = If(.Y(iy2) = .Y(iy), 0, Math.Max(0, Math.Min(1, (fY - .Y(iy)) / (.Y(iy2) - .Y(iy)))))
            Dim fZ1 As Double = .z(ix, iy) + (.z(ix2, iy) - .z(ix, iy)) * tx
            Dim fZ2 As Double = .z(ix, iy2) + (.z(ix2, iy2) - .z(ix, iy2)) * tx
            Return fZ1 + (fZ2 - fZ1) * ty
        End With
    End Function

    ''' <summary>Inserting is possible when the selected axis may change and its last row/column is still free.</summary>
    Private Function CheckInsert() As Boolean
        If Not bEditValues Or Not bFullAccess Then Return False
        With sMap(wMapIndex)
            If bSelectXorY Then
                Return .bChangeXAllowed AndAlso fMapValue(wMapIndex).X(.sMaxParCount.X) = fMapValue(wMapIndex).fXDefaultValue
            Else
                Return .bChangeYAllowed AndAlso fMapValue(wMapIndex).Y(.sMaxParCount.Y) = fMapValue(wMapIndex).fYDefaultValue
            End If
        End With
    End Function

    ''' <summary>
    ''' Inserts an X column (bSelectXorY) or a Y row before wSelectIndex: the point halfway to the
    ''' one before, its Z values interpolated between the neighbours.
    ''' </summary>
    Private Sub InsertLine()
        Dim n As Integer
        With fMapValue(wMapIndex)
            If bSelectXorY Then
                n = sMap(wMapIndex).sMaxParCount.X
                For x As Integer = n To wSelectIndex + 1 Step -1
                    .X(x) = .X(x - 1)
                    For y As Integer = 0 To sMap(wMapIndex).sMaxParCount.Y
                        .z(x, y) = .z(x - 1, y)
                    Next
                Next
                If wSelectIndex > 0 Then
                    .X(wSelectIndex) = (.X(wSelectIndex - 1) + .X(wSelectIndex + 1)) / 2
                    For y As Integer = 0 To sMap(wMapIndex).sMaxParCount.Y
                        .z(wSelectIndex, y) = (.z(wSelectIndex - 1, y) + .z(wSelectIndex + 1, y)) / 2
                    Next
                End If
            Else
                n = sMap(wMapIndex).sMaxParCount.Y
                For y As Integer = n To wSelectIndex + 1 Step -1
                    .Y(y) = .Y(y - 1)
                    For x As Integer = 0 To sMap(wMapIndex).sMaxParCount.X
                        .z(x, y) = .z(x, y - 1)
                    Next
                Next
                If wSelectIndex > 0 Then
                    .Y(wSelectIndex) = (.Y(wSelectIndex - 1) + .Y(wSelectIndex + 1)) / 2
                    For x As Integer = 0 To sMap(wMapIndex).sMaxParCount.X
                        .z(x, wSelectIndex) = (.z(x, wSelectIndex - 1) + .z(x, wSelectIndex + 1)) / 2
                    Next
                End If
            End If
            SetMapPoints()
            PaintMapNew()
            If .bValuesDirectToGov Then
                SendData()
            Else
                .bValuesChanged = True
                cmdSendData.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>The map for printing: name, the picture of the chart and the table of its values.</summary>
    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1PrintDocument)
        Dim oText As New RenderText
        oText.Text = sMap(wMapIndex).sName & "   " & CStr(Date.Now)
        oText.Style.Font = New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
        oPrnDoc.Body.Children.Add(oText)
        Dim oBmp As New Bitmap(Math.Max(1, Chrt3D.Width), Math.Max(1, Chrt3D.Height))
        Chrt3D.DrawToBitmap(oBmp, New Rectangle(0, 0, oBmp.Width, oBmp.Height))
        Dim oImage As New RenderImage
        oImage.Image = oBmp
        oPrnDoc.Body.Children.Add(oImage)
        Dim oTable As New RenderTable
        For r As Integer = 0 To FlxGrd.Rows.Count - 1
            For c As Integer = 0 To FlxGrd.Cols.Count - 1
                oTable.Cells(r, c).Text = CStr(FlxGrd(r, c))
            Next
        Next
        oPrnDoc.Body.Children.Add(oTable)
    End Sub

#End Region

#Region "Instruments"

    ''' <summary>Limits, pointer and display colours and parameter numbers of the instruments as SaveIniInstrument keeps them.</summary>
    Private Sub LoadIniInstrument()
        Dim sBereich As String = If(bMeasOrEditMap, "MeasMap", "Map") & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(wMapIndex)
        For i As Short = 0 To CShort(UBound(sInstrument))
            sInstrument(i).Initialize()
            sInstrument(i).fGraphMin = CDbl(GetRegistry(sBereich, "GraphMin" & Trim(i), 0))
            sInstrument(i).fGraphMax = CDbl(GetRegistry(sBereich, "GraphMax" & Trim(i), 100))
        Next
        For i As Short = 0 To 1
            lblColor(i).BackColor = ColorTranslator.FromOle(CInt(GetRegistry(sBereich, "PointerColor" & Trim(i), ColorTranslator.ToOle(lblColor(i).BackColor))))
            picDisplay(i).BackColor = ColorTranslator.FromOle(CInt(GetRegistry(sBereich, "DisplayColor" & Trim(i), ColorTranslator.ToOle(picDisplay(i).BackColor))))
        Next
    End Sub

    ''' <summary>
    ''' The instrument wInstrumentActiv shows the measured X and Y of the map (a number changed
    ''' with cmdParam comes back in lGlobalHandOver); its gauge takes the limits.
    ''' </summary>
    Private Sub InitInstrumentParams()
        If wInstrumentActiv < 0 Then Exit Sub
        With sInstrument(wInstrumentActiv)
            If .lNumber Is Nothing Then .Initialize()
            If .lNumber(0) = 0 And .lNumber(1) = 0 Then
                .lNumber(0) = sMap(wMapIndex).sMeasParam.X
                .lNumber(1) = sMap(wMapIndex).sMeasParam.Y
            End If
            For k As Integer = 0 To 1
                .bNumerExist(k) = .lNumber(k) <> 0 AndAlso NumberExist(.lNumber(k))
                Dim lIndex As Integer = GetParamIndexOfNumber(.lNumber(k))
                .fValue(k) = If(lIndex > 0, sParams(lIndex).fValue, 0)
            Next
            If .fGraphMax <= .fGraphMin Then .fGraphMax = .fGraphMin + 100
            gaugeMap.C1RadialGauge1.Minimum = .fGraphMin
            gaugeMap.C1RadialGauge1.Maximum = .fGraphMax
        End With
    End Sub

    ''' <summary>True when instrument wInstr has at least one parameter to show.</summary>
    Private Function CheckInstrumentParams(ByVal wInstr As Short) As Boolean
        Dim wOld As Short = wInstrumentActiv
        wInstrumentActiv = wInstr
        InitInstrumentParams()
        wInstrumentActiv = wOld
        Return sInstrument(wInstr).bNumerExist(0) Or sInstrument(wInstr).bNumerExist(1)
    End Function

    ''' <summary>
    ''' One seven-segment digit of display wDisplay: sDecimal gives segments a..g ("1" lit),
    ''' wPos the place from the right (1 = last); the decimal point follows place wStartCol.
    ''' </summary>
    Private Sub Figure(ByVal g As Graphics, ByVal sDecimal As String, ByVal wPos As Integer, ByVal wStartCol As Integer, ByVal wDisplay As Short)
        Dim oPic As Control = picDisplay(wDisplay)
        Dim fH As Single = oPic.ClientSize.Height - 6
        Dim fW As Single = fH / 2
        Dim fLeft As Single = oPic.ClientSize.Width - 4 - wPos * (fW + 6)
        Dim fTop As Single = 3
        Dim pt() As PointF = {New PointF(fLeft, fTop), New PointF(fLeft + fW, fTop), New PointF(fLeft + fW, fTop + fH / 2), New PointF(fLeft + fW, fTop + fH),
                              New PointF(fLeft, fTop + fH), New PointF(fLeft, fTop + fH / 2)}
        ' a: top, b: upper right, c: lower right, d: bottom, e: lower left, f: upper left, g: middle
        Dim wSeg(,) As Integer = {{0, 1}, {1, 2}, {2, 3}, {3, 4}, {4, 5}, {5, 0}, {5, 2}}
        Using p As New Pen(oPic.ForeColor, 2)
            For s As Integer = 0 To 6
                If Mid(sDecimal, s + 1, 1) = "1" Then g.DrawLine(p, pt(wSeg(s, 0)), pt(wSeg(s, 1)))
            Next
            If wStartCol > 0 And wStartCol = wPos - 1 Then g.FillEllipse(New SolidBrush(oPic.ForeColor), fLeft + fW + 2, fTop + fH - 2, 3, 3)
        End Using
    End Sub

#End Region

End Class
