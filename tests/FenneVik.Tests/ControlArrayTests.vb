Imports FenneVik

''' <summary>
''' Tests how a control array keeps its elements: SetIndex gives a control an index, GetIndex and
''' the indexer look it up in either direction, and Nothing as the index removes the control again.
''' An element's event reaches the array's handler with that element as sender. On a form whose
''' labels are each given to two arrays, each array must keep only the labels named after it.
''' </summary>
Public Class ControlArrayTests

    <Fact>
    Public Sub ElementEventArrivesWithTheElementAsSender()
        Dim arr As New TextBoxArray()
        Dim txt0 As New TextBox(), txt1 As New TextBox()
        arr.SetIndex(txt0, 0)
        arr.SetIndex(txt1, 1)
        Dim oSender As Object = Nothing
        AddHandler arr.KeyPress, Sub(sender, e) oSender = sender

        ' OnKeyPress is protected on Control, so reflection raises KeyPress on txt1 as a keystroke
        ' would, with no window shown.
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

    ''' <summary>Two arrays of a form whose designer gives each array an Index line for every label.</summary>
    Private Class frmTwoArrays
        Inherits Form
        Friend WithEvents lblA As New LabelArray()
        Friend lblB As New LabelArray()
        Friend _lblA_0 As New Label(), _lblA_1 As New Label(), _lblB_0 As New Label()
        Public Sub New()
            ' Each label gets an index in both arrays, and its Name is set only after both
            ' SetIndex calls.
            lblA.SetIndex(_lblA_0, 0) : lblB.SetIndex(_lblA_0, 1) : _lblA_0.Name = "_lblA_0"
            lblA.SetIndex(_lblA_1, 1) : lblB.SetIndex(_lblA_1, 0) : _lblA_1.Name = "_lblA_1"
            lblA.SetIndex(_lblB_0, 2) : lblB.SetIndex(_lblB_0, 0) : _lblB_0.Name = "_lblB_0"
            Controls.AddRange(New Control() {_lblA_0, _lblA_1, _lblB_0})
        End Sub
    End Class

    <Fact>
    Public Sub EachArrayKeepsOnlyItsOwnElementsOfTheDesignerLines()
        Dim frm As New frmTwoArrays()
        Assert.Equal(2, frm.lblA.Count)
        Assert.Same(frm._lblA_0, frm.lblA(0))
        Assert.Same(frm._lblA_1, frm.lblA(1))
        Assert.Equal(1, frm.lblB.Count)
        Assert.Same(frm._lblB_0, frm.lblB(0))
        ' _lblA_0 was given index 1 in lblB, yet lblB must report no index for it.
        Assert.False(frm.lblB.GetIndex(frm._lblA_0).HasValue)
    End Sub

End Class
