Partial Module Grafikroutinen

    ''' <summary>Largest of the three colour parts (the counterpart of zMin).</summary>
    Private Function zMax(ByRef Values() As Double) As Double
        Dim Temp As Double
        Dim x As Short

        Temp = Values(0)
        For x = 1 To 2
            If Values(x) > Temp Then
                Temp = Values(x)
            End If
        Next x
        zMax = Temp
    End Function

End Module
