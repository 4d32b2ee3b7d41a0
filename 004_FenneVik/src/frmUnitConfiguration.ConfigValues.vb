Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmUnitConfiguration

    ''' <summary>
    ''' Number of unit configuration bits the grid shows: the 18 option rows of the Dardanos
    ''' bootloader when the unit has the configuration words (1847 high, 1848 low), else none.
    ''' </summary>
    Private Sub ConfigItem()
        wNoOfBits = 0
        If sProperties.sSystemName = "Bootloader Dardanos (MVC 01)" And NumberExist(1847, kMaxLevel) And NumberExist(1848, kMaxLevel) Then
            wNoOfBits = 18
        End If
    End Sub

    ''' <summary>
    ''' Shows the unit's values: each configuration bit (1848 bits 0-15, 1847 bits 16-30) ticks the
    ''' third column of its option row when set, else the second (rows walked as
    ''' SetUnitConfigValue walks them); serial date (YYMM, 1844) and number (1845) in the boxes.
    ''' </summary>
    Private Sub GetUnitConfigValue()
        Dim wBit As Short
        Dim wFramePos As Short
        Dim bSet As Boolean
        Dim lIndex As Integer

        If wNoOfBits <> 0 Then
            lUnitConfigHighValue = CInt(GetParamInfo(sParams, 1847).fValue)
            lUnitConfigLowValue = CInt(GetParamInfo(sParams, 1848).fValue)
            wFramePos = 0
            For wBit = 0 To wNoOfBits - 1
                If fgUnitConfig.GetCellCheck(wFramePos, 3) = CheckEnum.None Then
                    wFramePos = wFramePos + 1
                End If
                If wBit < 16 Then
                    bSet = (lUnitConfigLowValue And (1 << wBit)) <> 0
                Else
                    bSet = (lUnitConfigHighValue And (1 << (wBit - 16))) <> 0
                End If
                fgUnitConfig.SetCellCheck(wFramePos, 3, If(bSet, CheckEnum.Checked, CheckEnum.Unchecked))
                fgUnitConfig.SetCellCheck(wFramePos, 2, If(bSet, CheckEnum.Unchecked, CheckEnum.Checked))
                wFramePos = wFramePos + 1
            Next wBit
        End If

        lIndex = GetParamIndexOfNumber(1844)
        If lIndex > 0 Then fSerialDate = sParams(lIndex).fValue
        lIndex = GetParamIndexOfNumber(1845)
        If lIndex > 0 Then fSerialNumber = sParams(lIndex).fValue
        txtSerialDate(0).Text = Format(Int(fSerialDate / 100), "00")
        txtSerialDate(1).Text = Format(fSerialDate Mod 100, "00")
        txtSerialNumber.Text = CStr(fSerialNumber)
        strLastValue(0) = txtSerialDate(0).Text
        strLastValue(1) = txtSerialDate(1).Text
        strLastValue(2) = txtSerialNumber.Text
    End Sub

End Class
