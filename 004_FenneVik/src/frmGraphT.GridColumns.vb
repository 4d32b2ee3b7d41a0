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
        Return GetGraphValueFormat(sGraph(i).bHexValue, sGraph(i).sFormat)
    End Function

    ''' <summary>The value of graph i as text in the format the graph keeps (also for recorder data).</summary>
    Private Function GetRecorderParamFormat(ByVal i As Integer, ByVal fValue As Double) As String
        Return GetGraphValueText(sGraph(i).bHexValue, sGraph(i).sFormat, fValue)
    End Function

End Class
