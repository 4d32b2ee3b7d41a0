Option Strict Off
Option Explicit On
Partial Friend Class frmListFilter

    ''' <summary>
    ''' Finds the next row of the parameter lists whose number or name holds the search text
    ''' (upwards when chkOption is set), continuing after the last hit in that list. The hit is
    ''' selected in its list, shown in the input line, and its list comes to the front on close.
    ''' </summary>
    Private Sub SearchFor()
        Dim sText As String = LCase(Trim(cmbSearchForText(0).Text))
        Dim bUp As Boolean = (chkOption.CheckState = CheckState.Checked)
        Dim iList, iStep, iPass As Integer
        Dim lRow, lStart As Integer

        If sText = "" Then Exit Sub
        If iBringToFront <> -1 Then iList = iBringToFront Else iList = 0

        For iPass = 0 To 4
            With frmLvwListe(iList)._sevList_0
                If iPass = 0 Then lStart = lLastParam(iList) Else lStart = If(bUp, .Rows.Count, .Rows.Fixed - 1)
                iStep = If(bUp, -1, 1)
                lRow = lStart + iStep
                Do While lRow >= .Rows.Fixed And lRow < .Rows.Count
                    If Not .Rows(lRow).UserData Is Nothing Then
                        With sParams(CInt(.Rows(lRow).UserData))
                            If CStr(.lNumber) = sText Or InStr(LCase(.sName), sText) > 0 Then Exit Do
                        End With
                    End If
                    lRow = lRow + iStep
                Loop
                If lRow >= .Rows.Fixed And lRow < .Rows.Count Then
                    lLastParam(iList) = lRow
                    .Row = lRow
                    .ShowCell(lRow, 0)
                    iBringToFront = CShort(iList)
                    Params.SetParamInInputLine(sParams(CInt(.Rows(lRow).UserData)).lNumber)
                    Exit Sub
                End If
                lLastParam(iList) = If(bUp, .Rows.Count, 0)
            End With
            iList = (iList + 1) Mod 4
        Next iPass
        Beep()
    End Sub

End Class
