' Two controls: a radio-button collection that keeps at most one of its members checked, and a
' text box that is created as the Windows IP-address common control. The collection wraps each
' base mutation so a button carries the CheckedChanged handler just while it belongs to the array.
' When any member turns checked, that handler walks all members and unchecks the rest.
Imports System.ComponentModel

<ToolboxBitmap(GetType(RadioButtonArray), "control_array.bmp"), ProvideProperty("Index", GetType(RadioButton))>
Public Class RadioButtonArray
    Inherits ControlArrays(Of RadioButton)

    Public Overrides Property Item(ByVal index As Integer) As RadioButton
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As RadioButton)
            ' The old button is read before the base setter replaces it, so its handler can still
            ' be detached once the new button holds the slot.
            Dim btn As RadioButton = Item(index)
            MyBase.Item(index) = value
            RemoveEventHandler(btn)
            AddEventHandler(value)
        End Set
    End Property

    Public Overrides Sub Add(ByVal item As RadioButton)
        MyBase.Add(item)
        AddEventHandler(item)
    End Sub

    Public Overrides Sub Clear()
        Dim rb As RadioButton
        ' Handlers are detached before the base Clear because afterwards the enumeration would
        ' yield nothing to detach from.
        For Each rb In Me
            RemoveEventHandler(rb)
        Next rb
        MyBase.Clear()
    End Sub

    Public Overrides Sub Insert(ByVal index As Integer, ByVal item As RadioButton)
        MyBase.Insert(index, item)
        AddEventHandler(item)
    End Sub

    Public Overrides Function Remove(ByVal item As RadioButton) As Boolean
        If Contains(item) Then RemoveEventHandler(item)
        Return MyBase.Remove(item)
    End Function

    Public Overrides Sub RemoveAt(ByVal index As Integer)
        ' Captured before removal, since the index no longer points to this button afterwards.
        Dim btn As RadioButton = Item(index)
        MyBase.RemoveAt(index)
        RemoveEventHandler(btn)
    End Sub

    Public Overrides Sub SetIndex(ByVal control As RadioButton, ByVal index As Integer?)
        ' A missing index takes a member out of the array, and an index given to a non-member
        ' brings it in. This runs before the base call because Contains must still reflect the old
        ' membership.
        If Contains(control) AndAlso Not index.HasValue Then
            RemoveEventHandler(control)
        ElseIf Not Contains(control) AndAlso index.HasValue Then
            AddEventHandler(control)
        End If
        MyBase.SetIndex(control, index)
    End Sub

    Private Sub AddEventHandler(ByVal target As RadioButton)
        AddHandler target.CheckedChanged, AddressOf UncheckAllOtherRadioButtons
    End Sub

    Private Sub RemoveEventHandler(ByVal target As RadioButton)
        RemoveHandler target.CheckedChanged, AddressOf UncheckAllOtherRadioButtons
    End Sub

    Private Sub UncheckAllOtherRadioButtons(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rbtn As RadioButton = CType(sender, RadioButton)
        If rbtn.Checked Then
            Dim rb As RadioButton
            For Each rb In Me
                ' Unchecking the others raises their CheckedChanged too, but with Checked false
                ' the handler does nothing, so the cascade stops after one pass.
                rb.Checked = (rb Is sender)
            Next rb
        End If
    End Sub
End Class

Public Class IPAddressControl
    Inherits TextBox
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Swapping the window class makes Windows create the IP-address common control instead
            ' of a plain edit box.
            cp.ClassName = "SysIPAddress32"
            Return cp
        End Get
    End Property
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = CType(value.Clone, Font)
        End Set
    End Property
    Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Left and Right are claimed as input keys so the arrows move between the address fields
        ' instead of shifting focus to another control.
        Return (MyBase.IsInputKey(keyData) OrElse keyData = Keys.Left) OrElse keyData = Keys.Right
    End Function
End Class
