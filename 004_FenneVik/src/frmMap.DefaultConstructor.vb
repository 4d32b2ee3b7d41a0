Partial Friend Class frmMap

    ''' <summary>The map window as the menus open it (Grafik > Kennfeld / Messwertfeld): not from a record database.</summary>
    Public Sub New()
        Me.New(False)
    End Sub

End Class
