Option Strict Off
Option Explicit On
Partial Friend Class frmCompareParams

    ''' <summary>The comparison as printed: the names grid and the values grid as tables.</summary>
    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        RenderGridReport(oPrnDoc, Me.Text, 3, flxCompareNames, flxCompare)
    End Sub

End Class
