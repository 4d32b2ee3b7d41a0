' A one-digit spinner whose value is kept as text in txtValue. The up and down buttons and the
' arrow keys step it through CommonValue, which keeps it between MinValue and MaxValue and lets
' CanProceed undo a change.
Partial Public Class UserDropDown
    Inherits UserControl

    Private _maxValue As Integer
    Private _minValue As Integer

    Public Event AfterValueChanged As EventHandler

    Friend CanProceed As Func(Of Boolean)

    Public Sub New()
        InitializeComponent()
        ' This is set before the bounds, while both are still 0, so 0 is the only value that
        ' passes the range check here.
        CommonValue = 0
        MinValue = 0
        MaxValue = 9
        txtValue.MaxLength = 1
    End Sub

    Public Property CommonValue As Integer
        Get
            Dim lValue As Integer = 0
            Integer.TryParse(txtValue.Value.ToString, lValue)
            Return lValue
        End Get

        Set(value As Integer)
            ' Writes out of range are dropped and raise no event; for example, pressing up at 9
            ' tries 10 and nothing changes.
            If (MaxValue >= value And value >= MinValue) Then
                Dim sOldValue As String = CStr(txtValue.Value)
                txtValue.Value = value
                If CanProceed IsNot Nothing Then
                    If Not CanProceed() Then txtValue.Value = sOldValue
                End If
                ' The event is raised even when CanProceed refused the change and the old text was
                ' put back.
                RaiseEvent AfterValueChanged(Me, New EventArgs)
            End If
        End Set
    End Property

    Public Property MaxValue As Integer

        Set(value As Integer)
            If (value >= 0 And value <= 9) Then _maxValue = value
            ' Lowering the bound clamps the current value through the setter, so CanProceed runs
            ' too; for example, 7 with MaxValue = 5 becomes 5.
            If (CommonValue > _maxValue) Then CommonValue = _maxValue
        End Set
        Get
            Return _maxValue
        End Get
    End Property

    Public Property MinValue As Integer

        Set(value As Integer)
            If (value >= 0 And value <= 9) Then _minValue = value
            If (CommonValue < _minValue) Then CommonValue = _minValue
        End Set
        Get
            Return _minValue
        End Get
    End Property

    Private Sub cmdUp_Click(sender As Object, e As EventArgs) Handles cmdUp.Click
        CommonValue += 1
    End Sub

    Private Sub cmdDown_Click(sender As Object, e As EventArgs) Handles cmdDown.Click
        CommonValue -= 1
    End Sub

    Private Sub txtValue_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValue.KeyDown
        ' KeyData includes modifier keys, so only the plain arrow keys step the value.
        If e.KeyData = Keys.Down Then cmdDown.PerformClick()
        If e.KeyData = Keys.Up Then cmdUp.PerformClick()
    End Sub
End Class
