''' <summary>
''' Instrument of frmOverview: a half-round dial (C1Gauge C1Gauge1 with the C1RadialGauge
''' C1RadialGauge1) on a 0 to 100 % scale, with the main pointer and a second pointer "Pointer_2".
''' </summary>
Public Class C1GaugeOverview
    Inherits UserControl

    Public WithEvents C1Gauge1 As C1.Win.C1Gauge.C1Gauge
    Public C1RadialGauge1 As C1.Win.C1Gauge.C1RadialGauge

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        C1Gauge1 = New C1.Win.C1Gauge.C1Gauge()
        C1RadialGauge1 = MakeDial(-90, 180, 0.5, 0.85)
        C1Gauge1.Dock = DockStyle.Fill
        C1Gauge1.BackColor = Color.Transparent
        C1Gauge1.Gauges.Add(C1RadialGauge1)
        Me.Controls.Add(C1Gauge1)
        Me.Size = New Size(171, 100)
    End Sub

    ''' <summary>A dial from 0 to 100 with marks, labels, the main pointer and "Pointer_2".</summary>
    Friend Shared Function MakeDial(ByVal fStartAngle As Double, ByVal fSweepAngle As Double, ByVal fOriginX As Double, ByVal fOriginY As Double) As C1.Win.C1Gauge.C1RadialGauge
        Dim oDial As New C1.Win.C1Gauge.C1RadialGauge()
        With oDial
            .Minimum = 0
            .Maximum = 100
            .StartAngle = fStartAngle
            .SweepAngle = fSweepAngle
            .PointerOriginX = fOriginX
            .PointerOriginY = fOriginY
            .Radius = 0.7
            .Decorators.Add(New C1.Win.C1Gauge.C1GaugeMarks With {.Interval = 10, .Length = 6, .Location = 95})
            .Decorators.Add(New C1.Win.C1Gauge.C1GaugeLabels With {.Interval = 20, .Location = 75})
            .Pointer.Filling.Color = Color.Red
            Dim oPointer2 As New C1.Win.C1Gauge.C1GaugePointer()
            oPointer2.Name = "Pointer_2"
            oPointer2.Filling.Color = Color.Blue
            .MorePointers.Add(oPointer2)
        End With
        Return oDial
    End Function
End Class

''' <summary>
''' Instrument of frmMap (measurement mode): the same dial as the overview, whose second pointer
''' "Pointer_2" frmMap shows only for instruments with two values.
''' </summary>
Public Class C1GaugeMap
    Inherits UserControl

    Public WithEvents C1Gauge1 As C1.Win.C1Gauge.C1Gauge
    Public C1RadialGauge1 As C1.Win.C1Gauge.C1RadialGauge

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        C1Gauge1 = New C1.Win.C1Gauge.C1Gauge()
        C1RadialGauge1 = C1GaugeOverview.MakeDial(-90, 180, 0.5, 0.85)
        C1RadialGauge1.MorePointers("Pointer_2").Visible = False
        C1Gauge1.Dock = DockStyle.Fill
        C1Gauge1.BackColor = Color.Transparent
        C1Gauge1.Gauges.Add(C1RadialGauge1)
        Me.Controls.Add(C1Gauge1)
        Me.Size = New Size(171, 75)
    End Sub
End Class

<System.ComponentModel.ProvideProperty("Index", GetType(C1GaugeOverview))>
Public Class C1GaugeOverviewArray
    Inherits ControlArrays(Of C1GaugeOverview)
End Class

<System.ComponentModel.ProvideProperty("Index", GetType(C1.Win.C1Gauge.C1Gauge))>
Public Class C1GaugeArray
    Inherits ControlArrays(Of C1.Win.C1Gauge.C1Gauge)
End Class
