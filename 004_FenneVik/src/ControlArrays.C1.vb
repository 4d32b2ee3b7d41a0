''' <summary>Control array of frmTheseus's charts (GensShareArray), like the other control arrays.</summary>
<System.ComponentModel.ProvideProperty("Index", GetType(C1.Win.C1Chart.C1Chart))>
Public Class C1ChartArray
    Inherits ControlArrays(Of C1.Win.C1Chart.C1Chart)
End Class
