Partial Friend Class frmGraphOptions

    ''' <summary>The options of a graph window not opened from a record database.</summary>
    Sub New()
        InitializeComponent()
    End Sub

End Class
