Partial Module Grafikroutinen

    ''' <summary>Largest of the three colour parts (the counterpart of zMin).</summary>
    Private Function zMax(ByRef Values() As Double) As Double
        Dim fMax As Double
        Dim x As Short

        fMax = Values(0)
        For x = 1 To 2
            If Values(x) > fMax Then
                fMax = Values(x)
            End If
        Next x
        zMax = fMax
    End Function

End Module
