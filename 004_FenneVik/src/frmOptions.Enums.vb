Partial Friend Class frmOptions

    ''' <summary>Grid lines of the parameter lists (wGridLines): checkbox 0 adds 1, checkbox 1 adds 2.</summary>
    Friend Enum eBorderDirection As Short
        ddNone = 0
        ddVertical = 1
        ddHorizontal = 2
        ddPlus = 3
    End Enum

    ''' <summary>Border style of the list cells (bBorderStyle); lines are drawn in the style the lists start with (registry default 1).</summary>
    Friend Enum eBorderStyle As Short
        None = 0
        Fixed3D = 1
    End Enum

    ''' <summary>The two local UDP port boxes: 0 the broadcast (automatic) port, 1 the port set by hand.</summary>
    Friend Enum ePort As Short
        wAuto = 0
        wHand = 1
    End Enum

End Class
