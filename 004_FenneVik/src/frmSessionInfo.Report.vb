Option Strict Off
Option Explicit On

Partial Friend Class frmSessionInfo

    ''' <summary>The session information as printed: the texts of the window, section by section.</summary>
    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        RenderControlsReport(oPrnDoc, Me, 1)
    End Sub

End Class
