Partial Friend Class frmGraphT

    ''' <summary>Columns of FlxParams (the plotted parameters), in the order InitGrids names them.</summary>
    Friend Enum eFlxGrid1 As Integer
        btnPopUpOptions = 0
        eNumber
        eName
        eMin
        eMax
        eValue
        eUnit
        eValue_Y
    End Enum

    ''' <summary>Columns of FlxParams2 (the read parameters).</summary>
    Friend Enum eFlxGridKK As Integer
        eNumber = 0
        eName
        eValue
        eUnit
    End Enum

    ''' <summary>Composite format ("{0:0.0}") of graph i for String.Format, from the format the graph keeps (also for recorder data).</summary>
    Private Function GetRecorderParamFormat(ByVal i As Integer) As String
        If sGraph(i).bHexValue Then Return "{0:X}"
        If String.IsNullOrEmpty(sGraph(i).sFormat) Then Return "{0}"
        Return "{0:" & sGraph(i).sFormat & "}"
    End Function

    ''' <summary>The value of graph i as text in the format the graph keeps (also for recorder data).</summary>
    Private Function GetRecorderParamFormat(ByVal i As Integer, ByVal fValue As Double) As String
        If sGraph(i).bHexValue Then Return "0x" & Hex(CLng(fValue))
        If String.IsNullOrEmpty(sGraph(i).sFormat) Then Return CStr(fValue)
        Return Format(fValue, sGraph(i).sFormat)
    End Function

End Class
