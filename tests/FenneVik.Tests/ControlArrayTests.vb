Imports FenneVik

Public Class ControlArrayTests

    <Fact>
    Public Sub ElementEventArrivesWithTheElementAsSender()
        Dim arr As New TextBoxArray()
        Dim txt0 As New TextBox(), txt1 As New TextBox()
        arr.SetIndex(txt0, 0)
        arr.SetIndex(txt1, 1)
        Dim oSender As Object = Nothing
        AddHandler arr.KeyPress, Sub(sender, e) oSender = sender

        Dim m = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        m.Invoke(txt1, New Object() {New KeyPressEventArgs("a"c)})

        Assert.Same(txt1, oSender)
        Assert.Equal(1, arr.GetIndex(CType(oSender, TextBox)).Value)
    End Sub

    <Fact>
    Public Sub SetIndexAndGetIndexAgree()
        Dim arr As New LabelArray()
        Dim lbl As New Label()
        arr.SetIndex(lbl, 3)
        Assert.Equal(3, arr.GetIndex(lbl).Value)
        Assert.Same(lbl, arr(3))
        ' Nothing takes the control out of the array again.
        arr.SetIndex(lbl, Nothing)
        Assert.False(arr.GetIndex(lbl).HasValue)
        Assert.Equal(0, arr.Count)
    End Sub

End Class
