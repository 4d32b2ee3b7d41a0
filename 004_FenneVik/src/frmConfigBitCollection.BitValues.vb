Option Strict Off
Option Explicit On

Partial Friend Class frmConfigBitCollection

    ''' <summary>
    ''' Sets up the bit collections of the unit (sInOutChannel): collection k has the value
    ''' parameter lBitCollValueParam + k, the assignment parameters lBitCollAssignParam + 16 * k +
    ''' bit (each holds the number of the parameter shown in that bit, negative = inverted) and,
    ''' when the unit keeps the inversion apart, the sign parameter lBitCollParamSign + k (bit mask).
    ''' Entry n of a collection is bit 15 - n. False when the unit has no bit collection.
    ''' </summary>
    Private Function InitBitColl() As Boolean
        Dim k, n As Integer
        Try
            wNumberOfColl = sInOutChannel.wMaxBitCollNumber
            If wNumberOfColl <= 0 Or sInOutChannel.lBitCollValueParam <= 0 Or sInOutChannel.lBitCollAssignParam <= 0 Then Return False
            ReDim sBitCollection(wNumberOfColl - 1)
            cmbCollectionNum.Items.Clear()
            For k = 0 To wNumberOfColl - 1
                With sBitCollection(k)
                    .Initialize()
                    .lCollParamNumber = sInOutChannel.lBitCollValueParam + k
                    For n = 0 To 15
                        .lAssignParamNumber(n) = sInOutChannel.lBitCollAssignParam + 16 * k + (15 - n)
                    Next n
                    .lParamNumberSign = If(sInOutChannel.lBitCollParamSign > 0, sInOutChannel.lBitCollParamSign + k, 0)
                End With
                cmbCollectionNum.Items.Add(CStr(k + 1))
            Next k
            LoadBitColls()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the assignments of all collections (online from the unit) into sBitCollection: the
    ''' parameter of each bit as "number  name" and whether it is inverted.
    ''' </summary>
    Private Sub LoadBitColls()
        Dim k, n, lValue, lIndex As Integer
        Try
            If sBitCollection Is Nothing Then Exit Sub
            For k = 0 To UBound(sBitCollection)
                With sBitCollection(k)
                    If bOnline Then
                        Dim lNumbers As New List(Of Integer)(.lAssignParamNumber)
                        If .lParamNumberSign > 0 Then lNumbers.Add(.lParamNumberSign)
                        GetManyValues(lNumbers.Where(Function(x) GetParamIndexOfNumber(x) > 0).ToArray())
                    End If
                    If .lParamNumberSign > 0 Then
                        lIndex = GetParamIndexOfNumber(.lParamNumberSign)
                        .fBitCollInverted = If(lIndex > 0, sParams(lIndex).fValue, 0)
                    End If
                    For n = 0 To 15
                        lIndex = GetParamIndexOfNumber(.lAssignParamNumber(n))
                        lValue = If(lIndex > 0, CInt(sParams(lIndex).fValue), 0)
                        If sGovernor.bControlSupportsNumberExtension Then
                            .bInvers(n) = (CLng(.fBitCollInverted) And CLng(2 ^ (15 - n))) <> 0
                        Else
                            .bInvers(n) = (lValue < 0)
                        End If
                        lValue = Math.Abs(lValue)
                        .lBitParamNumber(n) = lValue
                        lIndex = GetParamIndexOfNumber(lValue)
                        .sParameter(n) = If(lValue > 0 And lIndex > 0, lValue.ToString & "  " & sParams(lIndex).sName, "")
                    Next n
                End With
            Next k
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the value of the selected collection (online read from the unit): as hex number and
    ''' bit by bit in FlxBitNum (columns 2-5, 7-10, 12-15, 17-20 are bits 15 to 0).
    ''' </summary>
    Private Sub ShowValues()
        Dim lIndex, lValue, wBit, wCol As Integer
        Try
            If sBitCollection Is Nothing OrElse wBitCollNum < 0 OrElse wBitCollNum > UBound(sBitCollection) Then Exit Sub
            With sBitCollection(wBitCollNum)
                lIndex = GetParamIndexOfNumber(.lCollParamNumber)
                If lIndex = 0 Then Exit Sub
                If bOnline Then GetValue(.lCollParamNumber)
                lValue = CInt(sParams(lIndex).fValue)
            End With
            panBitCollValue.Caption = "0x" & Hex(lValue And &HFFFF).PadLeft(4, "0"c)
            For wBit = 15 To 0 Step -1
                wCol = 2 + (15 - wBit) + (15 - wBit) \ 4
                FlxBitNum.Item(1, wCol) = If((lValue And (1 << wBit)) <> 0, "1", "0")
            Next wBit
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        RenderGridReport(oPrnDoc, Me.Text & " " & cmbCollectionNum.Text, 2, FlxBitNum, FlxParameterToBits)
    End Sub

End Class
