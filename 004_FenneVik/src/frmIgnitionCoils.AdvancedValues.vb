Imports C1.Win.C1Chart

Partial Friend Class frmIgnitionCoils

    ''' <summary>The interface controls and the numbers of their parameters (filled in Load).</summary>
    Private _ControlAndParameter As New Dictionary(Of Control, Integer)

    ''' <summary>
    ''' Both bank charts get their two series (the cylinder places and the begin angles), which
    ''' the designer layout of the charts holds.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        For Each oChart As C1Chart In {ChrtBankA, ChrtBankB}
            Do While oChart.ChartGroups(0).ChartData.SeriesList.Count < 2
                oChart.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
            Loop
        Next
    End Sub

    ''' <summary>
    ''' True when the loaded definition holds what the window needs: the cylinder count, the
    ''' activation word and begin, error and duration of every cylinder.
    ''' </summary>
    Public Shared Function IsRequiredParametersExist() As Boolean
        If Not NumberExist(kParameterCylsCount, kMaxLevel) Then Return False
        If Not NumberExist(kParameterCyl1_16_Activate, kMaxLevel) Then Return False
        For iCyl As Integer = 0 To CInt(GetParamInfo(sParams, kParameterCylsCount).fValue) - 1
            If Not NumberExist(kParameterCyl1Begin + iCyl, kMaxLevel) Then Return False
            If Not NumberExist(kParameterCyl1Error + iCyl, kMaxLevel) Then Return False
            If Not NumberExist(kParameterCyl1Duration + iCyl, kMaxLevel) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Chart range of the begin angles: lower and upper limit (0, 1) and the range shown (2, 3),
    ''' all from the limits of the first cylinder's begin angle.
    ''' </summary>
    Private Shared Function GetDiagramRange() As Double()
        Dim oParam As Kommunikation.Parameter = GetParamInfo(sParams, kParameterCyl1Begin)
        If oParam Is Nothing OrElse oParam.fParMin >= oParam.fParMax Then Return New Double() {-180, 180, -180, 180}
        Return New Double() {oParam.fParMin, oParam.fParMax, oParam.fParMin, oParam.fParMax}
    End Function

    ''' <summary>
    ''' The three values shown above the charts (active ignition timing, speed, relative power):
    ''' the first measured value whose name names each; 0 when the definition has none.
    ''' </summary>
    Private Shared Function GetAdvancedParameters() As Integer()
        Return New Integer() {FindMeasuredValue("ignition timing", "zündzeitpunkt"), FindMeasuredValue("speed", "drehzahl"), FindMeasuredValue("power", "leistung")}
    End Function

    Private Shared Function FindMeasuredValue(ByVal ParamArray sNameParts() As String) As Integer
        If sParams Is Nothing Then Return 0
        For i As Integer = 1 To UBound(sParams)
            If sParams(i) Is Nothing OrElse sParams(i).wListNumber <> kMeasureListNumber Then Continue For
            For Each sPart As String In sNameParts
                If InStr(LCase(sParams(i).sName), sPart) > 0 Then Return sParams(i).lNumber
            Next
        Next
        Return 0
    End Function

    ''' <summary>The three values above the charts, formatted with their units ("-" without a parameter).</summary>
    Private Sub ShowAdvancedValues()
        Dim oLabels() As Label3D = {panActiveIgnitionTimingValue, panSpeedValue, panRelativePowerValue}
        Dim lIndex As Integer
        For i As Integer = 0 To 2
            lIndex = GetParamIndexOfNumber(lAdvancedParameters(i))
            If lIndex = 0 Then
                oLabels(i).Caption = "-"
            Else
                oLabels(i).Caption = GetParamFormat(lIndex, sParams(lIndex).fValue, True) & " " & sParams(lIndex).sUnit
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws the begin angle of every cylinder as a bar (bank A cylinders 1 to 12, bank B the
    ''' rest): series 0 marks the place of each cylinder (check box and button follow it), series 1
    ''' the angle, red for a cylinder reporting an error, the selected cylinder outlined.
    ''' </summary>
    Private Sub PaintActualCylInfo()
        Dim oChart As C1Chart
        Dim iPoint As Integer
        Dim fAngle As Double
        Dim bError As Boolean

        ClearCharts()
        For iCyl As Integer = 0 To lCylCount - 1
            If iCyl < kMaxCountCylInPortA Then
                oChart = ChrtBankA
                iPoint = iCyl
            Else
                oChart = ChrtBankB
                iPoint = iCyl - kMaxCountCylInPortA
            End If
            If oCylInfo(iCyl) Is Nothing Then
                fAngle = GetParamInfo(sParams, lAngleCylParameter(iCyl)).fValue
                bError = GetParamInfo(sParams, lErrorsCylParameter(iCyl)).fValue <> 0
            Else
                fAngle = oCylInfo(iCyl).fBeginAngleValue
                bError = oCylInfo(iCyl).isErrorValue
            End If
            With oChart.ChartGroups(0)
                .ChartData(0).X.Add(iPoint + 1)
                .ChartData(0).Y.Add(fDiagramRange(3))
                .ChartData(1).X.Add(iPoint + 1)
                .ChartData(1).Y.Add(fAngle)
                oChart.ChartArea.AxisX.ValueLabels.Add(iPoint + 1, CStr(iCyl + 1))
            End With
            If iPoint < oChart.ChartGroups(0).ChartData.PointStylesList.Count Then
                SetColorBar(oChart, iPoint, If(bError, Color.Red, Color.LimeGreen), iCyl = CurrentCylinder)
            End If
        Next
        ChrtBankA.Invalidate()
        ChrtBankB.Invalidate()
    End Sub

End Class
