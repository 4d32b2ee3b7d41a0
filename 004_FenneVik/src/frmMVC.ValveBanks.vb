Imports C1.Win.C1Chart

Partial Friend Class frmMVC

    ''' <summary>The larger of two values (for widths).</summary>
    Private Function MaxSng(ByVal fA As Single, ByVal fB As Single) As Single
        Return Math.Max(fA, fB)
    End Function

    ''' <summary>
    ''' The next word of the unit's valve reply as a value of parameter lNumber: scaled from its
    ''' internal range to its value range like the parameter itself.
    ''' </summary>
    Private Function GetValveValue(ByVal lNumber As Integer) As Double
        Dim lRaw As Integer = Kommunikation.ReadWord
        Return ScaleValue(lNumber, lRaw)
    End Function

    ''' <summary>Internal value lRaw of parameter lNumber as its normed value.</summary>
    Private Function ScaleValue(ByVal lNumber As Integer, ByVal lRaw As Double) As Double
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return lRaw
        With sParams(lIndex)
            If Not .bNorm Or .fIntMax = .fIntMin Then Return lRaw
            Return .fParMin + (lRaw - .fIntMin) * (.fParMax - .fParMin) / (.fIntMax - .fIntMin)
        End With
    End Function

    ''' <summary>The parameters of the wCount cylinders of bank wBank (0 A, 1 B): each follows the bank's first one (0: none).</summary>
    Private Sub FillCylParams(ByVal sBank() As struct_cyl_param, ByVal wCount As Integer, ByVal wBank As Short)
        With sMVCNumber
            For i As Integer = 0 To wCount - 1
                sBank(i).lFlyTime = If(.lFlyTime(wBank) <> 0, .lFlyTime(wBank) + i, 0)
                sBank(i).lError = If(.lError(wBank) <> 0, .lError(wBank) + i, 0)
                sBank(i).lErrorCode = If(.lErrorCode(wBank) <> 0, .lErrorCode(wBank) + i, 0)
                sBank(i).lBeginCorr = If(.lBeginCorr(wBank) <> 0, .lBeginCorr(wBank) + i, 0)
                sBank(i).lPeriodCorr = If(.lPeriodCorr(wBank) <> 0, .lPeriodCorr(wBank) + i, 0)
                sBank(i).wBankPosNr = wBank
                sBank(i).wCylPosNr = CShort(i)
            Next
        End With
    End Sub

    ''' <summary>Marks the injections of a valve that overlap another one (begin..begin+period).</summary>
    Private Sub OverlayCheck(ByRef sValve As struct_valves)
        For i As Integer = 0 To 6
            sValve.bOverlayInject(i) = False
        Next
        For i As Integer = 0 To 6
            If i > 0 And Not sValve.bPreAndPostInject(i) Then Continue For
            For k As Integer = i + 1 To 6
                If Not sValve.bPreAndPostInject(k) Then Continue For
                If sValve.fDeliveryBegin(i) < sValve.fDeliveryBegin(k) + sValve.fDeliveryPeriod(k) And
                   sValve.fDeliveryBegin(k) < sValve.fDeliveryBegin(i) + sValve.fDeliveryPeriod(i) Then
                    sValve.bOverlayInject(i) = True
                    sValve.bOverlayInject(k) = True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The cylinder counts and the parameters of each cylinder (fly time, corrections): the unit's
    ''' cylinder numbers give the counts, the per-cylinder parameters follow the bank's first one.
    ''' </summary>
    Private Sub CheckMVC()
        With sMVCNumber
            If .lDeliveryBegin Is Nothing Then .Initialize()
            wCylinderBankA = CShort(Math.Max(0, Math.Min(12, ParValue(.lCylBankA))))
            wCylinderBankB = CShort(Math.Max(0, Math.Min(12, ParValue(.lCylBankB))))
            bBankBActive = (wCylinderBankB > 0)
            wCylinderAll = wCylinderBankA + wCylinderBankB
            ReDim sCylParamsBankA(Math.Max(0, wCylinderBankA - 1))
            ReDim sCylParamsBankB(Math.Max(0, wCylinderBankB - 1))
            FillCylParams(sCylParamsBankA, wCylinderBankA, 0)
            FillCylParams(sCylParamsBankB, wCylinderBankB, 1)
        End With
    End Sub

    ''' <summary>Reads the mask switches and the cylinder masks of both banks from the unit and shows them.</summary>
    Private Sub GetMask()
        With sMVCNumber
            If bOnline Then
                For Each lNumber As Integer In New Integer() {.lMaskBankA, .lMaskBankB, .lMaskCyl17to20, .lActiveCylBankA, .lActiveCylBankB, .lMaskOn(0), .lMaskOn(1)}
                    If lNumber <> 0 Then GetValue(lNumber)
                Next
            End If
            lMaskValueBankA = CInt(ParValue(.lMaskBankA))
            lMaskValueBankB = CInt(ParValue(.lMaskBankB))
            lMaskCyl17to20 = CInt(ParValue(.lMaskCyl17to20))
        End With
        bMVCFormInit = True
        For i As Integer = 0 To chkMask.Count - 1
            chkMask(i).CheckState = CType(ParValue(sMVCNumber.lMaskOn(i)), CheckState)
        Next
        For i As Integer = 0 To Math.Min(wCylinderBankA - 1, chkBankA.Count - 1)
            chkBankA(i).CheckState = If((lMaskValueBankA And (1 << i)) <> 0, CheckState.Checked, CheckState.Unchecked)
        Next
        For i As Integer = 0 To Math.Min(wCylinderBankB - 1, chkBankB.Count - 1)
            chkBankB(i).CheckState = If((lMaskValueBankB And (1 << i)) <> 0, CheckState.Checked, CheckState.Unchecked)
        Next
        bMVCFormInit = False
        CylMaskShow()
    End Sub

    ''' <summary>The corrections of cylinder wCyl (over both banks, within bank B with bSelectBankBOrA) in the correction boxes; it becomes the selected one.</summary>
    Private Sub SetCorrection(ByVal wCyl As Short)
        Dim sCyl As struct_cyl_param
        If wCyl < 0 Then Exit Sub
        If bSelectBankBOrA AndAlso sCylParamsBankB IsNot Nothing AndAlso wCyl <= UBound(sCylParamsBankB) Then
            sCyl = sCylParamsBankB(wCyl)
        ElseIf wCyl < wCylinderBankA And sCylParamsBankA IsNot Nothing Then
            sCyl = sCylParamsBankA(wCyl)
        ElseIf sCylParamsBankB IsNot Nothing AndAlso wCyl - wCylinderBankA <= UBound(sCylParamsBankB) AndAlso wCyl >= wCylinderBankA Then
            sCyl = sCylParamsBankB(wCyl - wCylinderBankA)
        Else
            Exit Sub
        End If
        wSelectedCylNo = wCyl
        If bOnline Then
            If sCyl.lBeginCorr <> 0 Then GetValue(sCyl.lBeginCorr)
            If sCyl.lPeriodCorr <> 0 Then GetValue(sCyl.lPeriodCorr)
        End If
        If txtBeginCorrZ.Count > 0 Then txtBeginCorrZ(0).Text = GetParamFormatByNumber(sCyl.lBeginCorr, ParValue(sCyl.lBeginCorr), False)
        If txtPeriodCorrZ.Count > 0 Then txtPeriodCorrZ(0).Text = GetParamFormatByNumber(sCyl.lPeriodCorr, ParValue(sCyl.lPeriodCorr), False)
    End Sub

    ''' <summary>The window after a language change: cylinder parameters, masks, bars.</summary>
    Private Sub InitMVC()
        CheckMVC()
        GetMask()
        For i As Integer = 0 To 12
            sValvesBankA(i).Initialize()
            sValvesBankB(i).Initialize()
            sValveBankAPaint(i).Initialize()
            sValveBankBPaint(i).Initialize()
        Next
        If bOnline Then MakeMVCSet()
        PaintValves()
    End Sub

    ''' <summary>The begin and period of each cylinder from the set read (main injection plus the cylinder's corrections).</summary>
    Private Sub ReadValveValues()
        With sMVCNumber
            For i As Integer = 0 To wCylinderBankA - 1
                sValvesBankA(i).fFlyTime = ParValue(sCylParamsBankA(i).lFlyTime)
                sValvesBankA(i).fDeliveryBegin(0) = ParValue(.lDeliveryBegin(0)) + ParValue(sCylParamsBankA(i).lBeginCorr)
                sValvesBankA(i).fDeliveryPeriod(0) = ParValue(.lDeliveryPeriod(0)) + ParValue(sCylParamsBankA(i).lPeriodCorr)
                OverlayCheck(sValvesBankA(i))
            Next
            Dim wBank As Integer = If(sGovernor.bBiAmping, 1, 0)
            For i As Integer = 0 To wCylinderBankB - 1
                sValvesBankB(i).fFlyTime = ParValue(sCylParamsBankB(i).lFlyTime)
                sValvesBankB(i).fDeliveryBegin(0) = ParValue(.lDeliveryBegin(wBank)) + ParValue(sCylParamsBankB(i).lBeginCorr)
                sValvesBankB(i).fDeliveryPeriod(0) = ParValue(.lDeliveryPeriod(wBank)) + ParValue(sCylParamsBankB(i).lPeriodCorr)
                OverlayCheck(sValvesBankB(i))
            Next
        End With
    End Sub

    ''' <summary>Speed, fuel quantity and the main injection begin/period of the set read.</summary>
    Private Sub PaintStandardValues()
        With sMVCNumber
            fSpeed = ParValue(.lSpeed)
            fFuelQuantity = ParValue(.lFuelQuantity)
            panSpeedValue.Caption = GetParamFormatByNumber(.lSpeed, fSpeed, False)
            panFuelValue.Caption = GetParamFormatByNumber(.lFuelQuantity, fFuelQuantity, False)
            If .lDeliveryBegin IsNot Nothing Then
                panDeliveryBeginValue.Caption = GetParamFormatByNumber(.lDeliveryBegin(0), ParValue(.lDeliveryBegin(0)), False) & " " & sDeliveryBeginUnit
                panDeliveryPeriodValue.Caption = GetParamFormatByNumber(.lDeliveryPeriod(0), ParValue(.lDeliveryPeriod(0)), False) & " " & sDeliveryPeriodUnit
            End If
        End With
    End Sub

    ''' <summary>Bank A in paint form: each injection of each cylinder within the degree scale of the bank.</summary>
    Private Sub checkZylBankA()
        CheckZylBank(sValvesBankA, sValveBankAPaint, wCylinderBankA, 0)
    End Sub

    Private Sub checkZylBankB()
        CheckZylBank(sValvesBankB, sValveBankBPaint, wCylinderBankB, 1)
    End Sub

    Private Sub CheckZylBank(ByVal sValves() As struct_valves, ByVal sPaint() As struct_banks, ByVal wCount As Integer, ByVal wBank As Integer)
        For i As Integer = 0 To Math.Min(wCount, 12) - 1
            If sPaint(i).fDeliveryBegin Is Nothing Then sPaint(i).Initialize()
            If sValves(i).fDeliveryBegin Is Nothing Then sValves(i).Initialize()
            For k As Integer = 0 To 6
                Dim bShow As Boolean = (k = 0 Or sValves(i).bPreAndPostInject(k))
                Dim fBegin As Double = Math.Max(fDegreeMin(wBank), Math.Min(fDegreeMax(wBank), sValves(i).fDeliveryBegin(k)))
                Dim fEnd As Double = Math.Max(fDegreeMin(wBank), Math.Min(fDegreeMax(wBank), sValves(i).fDeliveryBegin(k) + sValves(i).fDeliveryPeriod(k)))
                sPaint(i).bDeliveryPeriod(k) = bShow And fEnd > fBegin
                sPaint(i).fDeliveryBegin(k) = fBegin
                sPaint(i).fDeliveryPeriod(k) = fEnd - fBegin
                sPaint(i).fDeliveryBeginReal(k) = sValves(i).fDeliveryBegin(k)
                sPaint(i).fDeliveryPeriodReal(k) = sValves(i).fDeliveryPeriod(k)
                sPaint(i).bPreAndPostInject(k) = sValves(i).bPreAndPostInject(k)
                sPaint(i).bOverlayInject(k) = sValves(i).bOverlayInject(k)
            Next
            sPaint(i).fFlyTime = sValves(i).fFlyTime
        Next
    End Sub

    ''' <summary>The bars of both banks: per cylinder the main injection from begin over its period.</summary>
    Private Sub PaintBanks()
        PaintBank(ChrtBankA, sValveBankAPaint, wCylinderBankA, 0)
        If bBankBActive Then PaintBank(ChrtBankB, sValveBankBPaint, wCylinderBankB, 1)
    End Sub

    Private Sub PaintBank(ByVal oChart As C1Chart, ByVal sPaint() As struct_banks, ByVal wCount As Integer, ByVal wBank As Integer)
        Dim oList As ChartDataSeriesCollection = oChart.ChartGroups(0).ChartData.SeriesList
        If oList.Count = 0 Then oList.AddNewSeries()
        Dim fX(Math.Max(0, wCount - 1)) As Double, fBegin(Math.Max(0, wCount - 1)) As Double, fEnd(Math.Max(0, wCount - 1)) As Double
        For i As Integer = 0 To wCount - 1
            fX(i) = i + 1
            If sPaint(i).fDeliveryBegin Is Nothing Then Continue For
            fBegin(i) = sPaint(i).fDeliveryBegin(0)
            fEnd(i) = fBegin(i) + If(sPaint(i).bDeliveryPeriod(0), sPaint(i).fDeliveryPeriod(0), 0)
        Next
        ' A Gantt group draws each bar from Y (begin) to Y1 (end).
        oChart.ChartGroups(0).ChartType = Chart2DTypeEnum.Gantt
        oList(0).X.CopyDataIn(fX)
        oList(0).Y.CopyDataIn(fBegin)
        oList(0).Y1.CopyDataIn(fEnd)
        oChart.ChartArea.AxisY.Min = fDegreeMin(wBank)
        If fDegreeMax(wBank) > fDegreeMin(wBank) Then oChart.ChartArea.AxisY.Max = fDegreeMax(wBank)
    End Sub

End Class
