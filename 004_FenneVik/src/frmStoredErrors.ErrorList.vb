Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Friend Class frmStoredErrors

    ''' <summary>
    ''' Sets up the stored error list for the connected unit: the columns (number, value, error
    ''' text, acknowledged) with their saved widths, and the error memory information of the unit
    ''' ('i': entry count, RTC flag, rating slots, count and numbers of the rating parameters).
    ''' </summary>
    Private Sub InitErrorMemory()
        Try
            bExtendedErrorMemory = sGovernor.bExtendedErrorMemory
            bOperatingValuesRTC = False
            wRatingParNoSize = 0
            wRatingParNoCount = 0
            ReDim lRatingParNo(0)
            ReDim wRatingValueSize(0)
            If bOnline Then
                If CommGetErrorMemoryInfo() Then
                    wErrorMemoryType = CShort(ReadWord())
                    bOperatingValuesRTC = (ReadWord() <> 0)
                    wRatingParNoSize = CShort(ReadWord())
                    wRatingParNoCount = CShort(ReadWord())
                    ReDim lRatingParNo(wRatingParNoCount)
                    For i As Integer = 1 To wRatingParNoCount
                        lRatingParNo(i) = If(sGovernor.bControlHasLongParamNumbers, ReadLong(), ReadWord())
                    Next i
                End If
            End If
            With flxStoreErrors
                .BeginUpdate()
                .Rows.Count = 1
                .Cols.Count = 5
                .Cols(0).Name = "Number"
                .Cols(1).Name = "Value"
                .Cols(2).Name = "Description"
                .Cols(3).Name = "ErrorACK"
                .Cols(3).DataType = GetType(Boolean)
                .Cols(4).Name = ""
                .Cols("Value").TextAlign = TextAlignEnum.RightCenter
                .EndUpdate()
            End With
            LoadColumnWidth()
            ReDim sAllErrors(0)
            cmdChangeRatings.Enabled = bOnline And wRatingParNoSize > 0
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        Me.Text = Replace(sLanguage(262), "&", "")
        cmdActualize.Text = Replace(sLanguage(198), "&", "")
        cmdClearErrors.Text = Replace(sLanguage(208), "&", "")
        cmdPrint.Text = sLanguage(157)
        cmdClose.Text = sLanguage(168)
        With flxStoreErrors
            .Cols("Number").Caption = sLanguage(548)
            .Cols("Value").Caption = sLanguage(550)
            .Cols("Description").Caption = sLanguage(549)
            .Cols("ErrorACK").Caption = fraErrorACK.Text
        End With
        ' The option buttons show the acknowledge filter saved with the window.
        If wErrAckSelect >= 0 And wErrAckSelect <= 2 Then optAckSelect(wErrAckSelect).Checked = True
    End Sub

    ''' <summary>
    ''' Reads the error memory of the unit (CommGetErrorMemory, through the waiting window) into
    ''' sAllErrors and lists it; offline the list is emptied.
    ''' </summary>
    Private Sub SetStoredErrors()
        Dim wLoop As Integer
        Try
            flxStoreErrors.Rows.Count = 1
            ReDim sAllErrors(0)
            If Not bOnline Then Exit Sub
            If GetErrorMemory() <> 0 Then Exit Sub
            ReDim sAllErrors(wErrorCount)
            For wLoop = 1 To wErrorCount
                sAllErrors(wLoop).lNumber = sErrorList(wLoop).lNumber
                sAllErrors(wLoop).lErrorMask = sErrorList(wLoop).lValue
                sAllErrors(wLoop).lAcknowledge = 0
            Next wLoop
            For wLoop = 1 To sAllErrors.GetUpperBound(0)
                SetErrInList(wLoop)
            Next wLoop
            flxStoreErrors.AutoSizeRows()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds sAllErrors(wIndex) as a row when it passes the acknowledge filter (unselected: not
    ''' acknowledged, selected: acknowledged, all). The ErrorACK cell keeps wIndex as UserData.
    ''' </summary>
    Private Sub SetErrInList(ByVal wIndex As Integer)
        Dim lRow As Integer
        With sAllErrors(wIndex)
            Select Case wErrAckSelect
                Case SelectType.eUnselected
                    If .lAcknowledge <> 0 Then Exit Sub
                Case SelectType.eSelected
                    If .lAcknowledge = 0 Then Exit Sub
            End Select
            flxStoreErrors.Rows.Count = flxStoreErrors.Rows.Count + 1
            lRow = flxStoreErrors.Rows.Count - 1
            flxStoreErrors.SetData(lRow, "Number", CStr(.lNumber))
            flxStoreErrors.SetData(lRow, "Value", "0x" & Hex(.lErrorMask))
            WriteStoredErrorDescription(lRow, .lNumber, .lErrorMask)
            flxStoreErrors.SetCellCheck(lRow, flxStoreErrors.Cols("ErrorACK").Index, If(.lAcknowledge <> 0, CheckEnum.Checked, CheckEnum.Unchecked))
            flxStoreErrors.SetUserData(lRow, flxStoreErrors.Cols("ErrorACK").Index, wIndex)
        End With
    End Sub

    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        RenderGridReport(oPrnDoc, Me.Text, 2, flxStoreErrors)
    End Sub

End Class
