Partial Friend Class frmVirtualDataSeries

    ''' <summary>
    ''' Checks the entries. bFormulaOnly (while the formula is typed) checks the formula alone;
    ''' otherwise number, name, unit and range are taken over when valid (an invalid entry gets its
    ''' last value back) and a number/name another series of the record holds is refused. A
    ''' formula the parser rejects is shown red. Ok is enabled only when everything is valid.
    ''' </summary>
    Private Sub CheckVirtualSeries(ByVal bFormulaOnly As Boolean)
        Dim bError As Boolean = False
        Dim lNumber As Integer
        Dim sName As String

        If Not bFormulaOnly Then
            If IsNumeric(txtParNumber.Text) AndAlso Val(txtParNumber.Text) > 0 Then
                lNumber = CInt(Val(txtParNumber.Text))
            Else
                lNumber = lParNumber
            End If
            sName = Trim(txtParName.Text)
            If sName = "" Then sName = sParName
            ' Another series of this record with the same number and name may not be made.
            Dim lFound As Integer = Array.FindIndex(gfrmDBViewer.sGraph, Function(x) x.lNumber = lNumber AndAlso x.sName = sName AndAlso x.lRecIndex = lRecIndex)
            If lFound >= 0 AndAlso lFound <> lVirtualSeriesNo Then
                bError = True
            Else
                lParNumber = lNumber
                sParName = sName
            End If
            txtParNumber.Text = lParNumber.ToString
            txtParName.Text = sParName
            sUnit = Trim(txtUnit.Text)
            If IsNumeric(txtMin.Text) AndAlso IsNumeric(txtMax.Text) AndAlso TextToDouble(txtMin.Text) < TextToDouble(txtMax.Text) Then
                fGraphMin = TextToDouble(txtMin.Text)
                fGraphMax = TextToDouble(txtMax.Text)
            End If
            txtMin.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMin)
            txtMax.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMax)
        End If

        If Trim(txtFormula.Text) = "" OrElse IsFormulaError(FormulaParamToId(txtFormula.Text)) Then
            txtFormula.ForeColor = Color.Red
            bError = True
        Else
            txtFormula.ForeColor = SystemColors.WindowText
        End If

        cmdOk.Enabled = Not bError
    End Sub

End Class
