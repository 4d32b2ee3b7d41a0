Imports C1.Win.C1FlexGrid

Partial Friend Class frmUserEngineConfiguration

    ''' <summary>
    ''' Shows the mapping type of the configuration (MVC with a mapping type parameter: 1 = highest
    ''' injection angle, 0 = figure number); other units have no choice and the frame is disabled.
    ''' </summary>
    Private Sub SetMappingType()
        Dim lNumber As Integer = -1

        isMappingTypeSupport = False
        If TypeOf oDeviceMotorConfiguration Is oMVCConfiguration Then
            Dim _oMVCConfig As oMVCConfiguration = oDeviceMotorConfiguration
            If _oMVCConfig.IsSupportSwitchMappingType Then
                isMappingTypeSupport = True
                lNumber = If(IsSupportCoAmpMode() AndAlso iConfIndex = 1, _oMVCConfig.iParCoAmpMappingType, _oMVCConfig.iParMappingType)
            End If
        End If
        fraMappingType.Enabled = isMappingTypeSupport
        If isMappingTypeSupport AndAlso NumberExist(lNumber) Then
            If GetParamInfo(sParams, lNumber).fValue = 1 Then
                optMappingTypeAngle.Checked = True
            Else
                optMappingTypeNumber.Checked = True
            End If
        Else
            optMappingTypeAngle.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the cylinder rows from the parameters of the configuration: row r shows the TDC angle
    ''' of cylinder r (iParConfFirstTDCAngle + r - 1, 12 further per configuration index) and, for
    ''' Phlox/Ariadne, its sensor and 1-wire sensor; rows past the cylinder count stay empty.
    ''' </summary>
    Private Sub FillList()
        Dim iRow As Integer
        Dim oParam As Kommunikation.Parameter

        With flxNewConfig
            .BeginUpdate()
            For iRow = 1 To .Rows.Count - 1
                For iCol As Integer = 1 To .Cols.Count - 1
                    .SetData(iRow, iCol, Nothing)
                Next iCol
                If iRow > CurrentCylsCount Then Continue For
                oParam = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstTDCAngle + iRow - 1 + 12 * iConfIndex)
                If oParam IsNot Nothing Then .SetData(iRow, 1, oParam.fValue)
                If .Cols.Count > 2 AndAlso {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) Then
                    oParam = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstSensor + iRow - 1)
                    If oParam IsNot Nothing Then .SetData(iRow, 2, CInt(oParam.fValue))
                End If
                If .Cols.Count > 3 AndAlso oCurrView = frmEngineConfig.eView.Ariadne Then
                    oParam = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstDgSensor + iRow - 1)
                    If oParam IsNot Nothing Then .SetData(iRow, 3, CInt(oParam.fValue))
                End If
            Next iRow
            .EndUpdate()
        End With
        SetButtonsState()
    End Sub

    ''' <summary>
    ''' Cylinders the loaded software can configure: the TDC angle parameters it holds in a row
    ''' from the first one (12 per configuration; bCoAmp counts those of the second configuration).
    ''' </summary>
    Private Function GetMaxCylCountForOldSoftware(ByVal bCoAmp As Boolean) As Integer
        Dim iCount As Integer = 0
        Dim lFirst As Integer = oDeviceMotorConfiguration.iParConfFirstTDCAngle + If(bCoAmp, 12, 0)

        Do While iCount < 12 AndAlso NumberExist(lFirst + iCount)
            iCount += 1
        Loop
        Return If(iCount = 0, 12, iCount)
    End Function

End Class
