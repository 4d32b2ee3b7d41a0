Imports System.ComponentModel

''' <summary>
''' Control arrays of the form designers: each element gets an Index through the designer's
''' SetIndex calls (the "Index" extender property), arr(n) gives the element with Index n, and
''' the element events are raised again by the array with the element as sender, so that
''' "Handles arr.Click" serves every element.
''' </summary>
Public MustInherit Class ControlArrays(Of T As Control)
    Inherits Component
    Implements IExtenderProvider, ISupportInitialize, IEnumerable(Of T)

    ''' <summary>
    ''' Map from Index to element. It is sorted by index, so UBound reads the last key and
    ''' enumeration runs in ascending index order. A control stands under at most one index, because
    ''' every store first takes it off its old index through RemoveFromList.
    ''' </summary>
    Private colItems As New SortedList(Of Integer, T)
    ' The designer's (control, index) pairs, kept until the form is built (see Resolve).
    Private colPairs As New List(Of KeyValuePair(Of T, Integer?))

    ''' <summary>
    ''' The array raises each event with the element that fired it as sender. One handler therefore
    ''' serves all elements and can find the element's number through GetIndex(sender).
    ''' </summary>
    Public Event Click As EventHandler
    Public Event DoubleClick As EventHandler
    Public Event Enter As EventHandler
    Public Event Leave As EventHandler
    Public Event GotFocus As EventHandler
    Public Event LostFocus As EventHandler
    Public Event TextChanged As EventHandler
    Public Event KeyPress As KeyPressEventHandler
    Public Event KeyDown As KeyEventHandler
    Public Event KeyUp As KeyEventHandler
    Public Event MouseDown As MouseEventHandler
    Public Event MouseUp As MouseEventHandler
    Public Event MouseMove As MouseEventHandler
    Public Event Validating As CancelEventHandler

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Adding the array to the container ties it to that container's other components; for
    ''' instance, it is disposed when the container is.
    ''' </summary>
    Public Sub New(ByVal container As IContainer)
        MyClass.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ''' <summary>The element whose Index is index (Nothing if no element has it).</summary>
    Default Public Overridable Property Item(ByVal index As Integer) As T
        Get
            ' Resolve runs first so that the designer's pairs are sorted out before any lookup. A
            ' missing index leaves ctl at Nothing and raises no exception.
            Dim ctl As T = Nothing
            Resolve()
            colItems.TryGetValue(index, ctl)
            Return ctl
        End Get
        Set(ByVal value As T)
            ' Reading Item resolves the pairs as well. The element previously under index loses
            ' its event hooks because it leaves the array.
            Dim ctlOld As T = Item(index)
            If ctlOld IsNot Nothing Then UnhookElement(ctlOld)
            ' Assigning Nothing empties the slot, and the other indices keep their numbers.
            If value Is Nothing Then
                colItems.Remove(index)
                Return
            End If
            ' Taking value off any other index keeps each control at one index. A control assigned
            ' to the index it already has is unhooked and hooked again, so its handlers stay
            ' single.
            RemoveFromList(value)
            colItems(index) = value
            HookElement(value)
        End Set
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Resolve()
            Return colItems.Count
        End Get
    End Property

    ''' <summary>Highest Index in use (-1 when empty).</summary>
    Public ReadOnly Property UBound() As Integer
        Get
            Resolve()
            If colItems.Count = 0 Then Return -1
            Return colItems.Keys(colItems.Count - 1)
        End Get
    End Property

    Public Overridable Sub Add(ByVal item As T)
        ' The new element goes one above the highest index, not into a gap. With indices 0, 1 and
        ' 5 it gets 6; with an empty array it gets 0.
        Me.Item(UBound + 1) = item
    End Sub

    Public Overridable Sub Clear()
        ' Resolve runs before clearing so that the designer's pairs are settled if the form is
        ' built. The elements are unhooked before the map is emptied, so they no longer raise the
        ' array's events.
        Resolve()
        For Each ctl As T In colItems.Values
            UnhookElement(ctl)
        Next
        colItems.Clear()
    End Sub

    ''' <summary>Puts item at index; the elements from index on move up by one.</summary>
    Public Overridable Sub Insert(ByVal index As Integer, ByVal item As T)
        Resolve()
        RemoveFromList(item)
        ' The keys are copied because the loop changes the SortedList. They run from the highest
        ' down, so moving key k to k+1 never overwrites an element not yet moved. Example: with
        ' indices 0, 1 and 2, an insert at 1 moves 2 to 3, then 1 to 2, and item takes 1. Every
        ' index at or above index moves, even across a gap: indices 0 and 3 with an insert at 1
        ' become 0, 1 and 4.
        Dim wKeys As New List(Of Integer)(colItems.Keys)
        For i As Integer = wKeys.Count - 1 To 0 Step -1
            If wKeys(i) >= index Then
                Dim ctl As T = colItems(wKeys(i))
                colItems.Remove(wKeys(i))
                colItems(wKeys(i) + 1) = ctl
            End If
        Next
        ' The slot is free here because its previous element has moved up, and RemoveFromList
        ' above has taken item off any old index.
        colItems(index) = item
        HookElement(item)
    End Sub

    Public Overridable Function Remove(ByVal item As T) As Boolean
        ' Contains does not resolve the designer's pairs, so Remove works on the map as it stands.
        ' A control not in the array gives False and changes nothing.
        If Not Contains(item) Then Return False
        UnhookElement(item)
        RemoveFromList(item)
        Return True
    End Function

    Public Overridable Sub RemoveAt(ByVal index As Integer)
        Dim ctl As T = Item(index)
        ' An empty index throws ArgumentOutOfRangeException. Removing leaves the other indices as
        ' they are, so a gap remains.
        If ctl Is Nothing Then Throw New ArgumentOutOfRangeException("index")
        Remove(ctl)
    End Sub

    Public Function Contains(ByVal item As T) As Boolean
        ' Nothing is never a member. The check walks the values, so its time grows with Count.
        Return item IsNot Nothing AndAlso colItems.ContainsValue(item)
    End Function

    ''' <summary>Index extender property: Nothing takes the control out of the array.</summary>
    Public Overridable Sub SetIndex(ByVal control As T, ByVal index As Integer?)
        ' A Nothing control is ignored.
        If control Is Nothing Then Return
        ' While the form is being built, every call is recorded, removals with a Nothing index
        ' included. Resolve can then replay them in order once it knows which pairs belong to this
        ' array. Meanwhile the element is also stored at once, so the map holds every control of
        ' type T that the designer gave an index.
        If colPairs IsNot Nothing Then colPairs.Add(New KeyValuePair(Of T, Integer?)(control, index))
        If Not index.HasValue Then
            Remove(control)
        Else
            ' bMember records whether the control is already hooked, so moving it to a new index
            ' does not hook it twice. A different control found at the target index is unhooked
            ' and drops out of the array, and the new one takes its place.
            Dim bMember As Boolean = Contains(control)
            RemoveFromList(control)
            Dim ctlOld As T = Nothing
            If colItems.TryGetValue(index.Value, ctlOld) Then UnhookElement(ctlOld)
            colItems(index.Value) = control
            If Not bMember Then HookElement(control)
        End If
    End Sub

    Public Function GetIndex(ByVal control As T) As Integer?
        If control Is Nothing Then Return Nothing
        Resolve()
        ' IndexOfValue gives the position in the sorted list, and Keys at that position is the
        ' element's Index. A control not in the array gives Nothing.
        Dim i As Integer = colItems.IndexOfValue(control)
        If i < 0 Then Return Nothing
        Return colItems.Keys(i)
    End Function

    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        ' Every control of type T gets the Index property, whichever array it belongs to; Resolve
        ' later drops the pairs of other arrays.
        Return TypeOf extendee Is T
    End Function

    ''' <summary>
    ''' Initialization needs no steps here. Sorting out the designer's pairs waits for the first
    ''' access that calls Resolve.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Resolve()
        ' Enumeration runs over a copy taken in ascending index order, so the array may be changed
        ' inside a For Each over it.
        Return New List(Of T)(colItems.Values).GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ''' <summary>
    ''' The designers give every array of a control type an Index line for every control of that type.
    ''' Once the form is built, the array keeps of the designer's pairs only its own elements, named
    ''' _array_index (the array's field on the form is array, or _array for WithEvents); an array whose
    ''' elements are named otherwise keeps them all.
    ''' </summary>
    Private Sub Resolve()
        ' Resolve works only once. After a successful run colPairs is Nothing, and every later
        ' call returns here.
        If colPairs Is Nothing Then Return
        Dim ctl As Control = Nothing
        For Each p As KeyValuePair(Of T, Integer?) In colPairs
            ' The pairs are only sorted out once one of the recorded controls sits on a form.
            ' Until then Resolve returns and keeps the pairs for a later try.
            If p.Key.FindForm() IsNot Nothing Then ctl = p.Key : Exit For
        Next
        If ctl Is Nothing Then Return
        Dim colDesigner As List(Of KeyValuePair(Of T, Integer?)) = colPairs, sPrefix As String = Nothing
        ' colPairs is set to Nothing before Clear and SetIndex below. Clear calls Resolve, which
        ' now returns at once instead of starting over, and the replayed SetIndex calls are not
        ' recorded again.
        colPairs = Nothing
        ' The walk goes from the control up through its parents, looking for an instance field
        ' that holds this array. That field's name, without leading underscores, gives the prefix:
        ' "_lblValue" or "lblValue" both give "_lblValue_". The walk stops at the first level that
        ' has a match.
        Do While ctl IsNot Nothing AndAlso sPrefix Is Nothing
            For Each fld As Reflection.FieldInfo In ctl.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If fld.GetValue(ctl) Is Me Then sPrefix = "_" & fld.Name.TrimStart("_"c) & "_"
            Next
            ctl = ctl.Parent
        Loop
        ' A pair is the array's own when it has an index and the control's name is the prefix
        ' followed by that index, as "_lblValue_3" for Index 3.
        Dim bOwn As Predicate(Of KeyValuePair(Of T, Integer?)) = Function(p) p.Value.HasValue AndAlso p.Key.Name = sPrefix & p.Value.Value
        ' If no field holds the array or no pair matches, the map stays as the designer's calls
        ' left it, with every recorded control of type T. colPairs stays Nothing, so this is not
        ' tried again.
        If sPrefix Is Nothing OrElse Not colDesigner.Exists(bOwn) Then Return
        Clear()
        For Each p As KeyValuePair(Of T, Integer?) In colDesigner
            ' The replay keeps the recorded order, so a removal recorded after a control's index
            ' still takes effect. Pairs of other arrays are skipped.
            If Not p.Value.HasValue OrElse bOwn(p) Then SetIndex(p.Key, p.Value)
        Next
    End Sub

    Private Sub RemoveFromList(ByVal item As T)
        ' Only the map entry goes and the event hooks stay; each caller unhooks or keeps them
        ' itself.
        Dim i As Integer = colItems.IndexOfValue(item)
        If i >= 0 Then colItems.RemoveAt(i)
    End Sub

    ''' <summary>Hooks the element events the array raises again; derived arrays add their own.</summary>
    Protected Overridable Sub HookElement(ByVal ctl As T)
        ' Each handler only raises the array's event of the same name. CheckBoxArray and
        ' ComboBoxArray call this base and then add their own events.
        AddHandler ctl.Click, AddressOf Element_Click
        AddHandler ctl.DoubleClick, AddressOf Element_DoubleClick
        AddHandler ctl.Enter, AddressOf Element_Enter
        AddHandler ctl.Leave, AddressOf Element_Leave
        AddHandler ctl.GotFocus, AddressOf Element_GotFocus
        AddHandler ctl.LostFocus, AddressOf Element_LostFocus
        AddHandler ctl.TextChanged, AddressOf Element_TextChanged
        AddHandler ctl.KeyPress, AddressOf Element_KeyPress
        AddHandler ctl.KeyDown, AddressOf Element_KeyDown
        AddHandler ctl.KeyUp, AddressOf Element_KeyUp
        AddHandler ctl.MouseDown, AddressOf Element_MouseDown
        AddHandler ctl.MouseUp, AddressOf Element_MouseUp
        AddHandler ctl.MouseMove, AddressOf Element_MouseMove
        AddHandler ctl.Validating, AddressOf Element_Validating
    End Sub

    Protected Overridable Sub UnhookElement(ByVal ctl As T)
        ' This removes the same handlers HookElement adds, matched by method and by this array
        ' instance. An element taken out of the array then no longer raises the array's events.
        RemoveHandler ctl.Click, AddressOf Element_Click
        RemoveHandler ctl.DoubleClick, AddressOf Element_DoubleClick
        RemoveHandler ctl.Enter, AddressOf Element_Enter
        RemoveHandler ctl.Leave, AddressOf Element_Leave
        RemoveHandler ctl.GotFocus, AddressOf Element_GotFocus
        RemoveHandler ctl.LostFocus, AddressOf Element_LostFocus
        RemoveHandler ctl.TextChanged, AddressOf Element_TextChanged
        RemoveHandler ctl.KeyPress, AddressOf Element_KeyPress
        RemoveHandler ctl.KeyDown, AddressOf Element_KeyDown
        RemoveHandler ctl.KeyUp, AddressOf Element_KeyUp
        RemoveHandler ctl.MouseDown, AddressOf Element_MouseDown
        RemoveHandler ctl.MouseUp, AddressOf Element_MouseUp
        RemoveHandler ctl.MouseMove, AddressOf Element_MouseMove
        RemoveHandler ctl.Validating, AddressOf Element_Validating
    End Sub

    Private Sub Element_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is passed through unchanged, so the array's subscribers see the element, not the
        ' array.
        RaiseEvent Click(sender, e)
    End Sub
    Private Sub Element_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent DoubleClick(sender, e)
    End Sub
    Private Sub Element_Enter(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Enter(sender, e)
    End Sub
    Private Sub Element_Leave(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Leave(sender, e)
    End Sub
    Private Sub Element_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent GotFocus(sender, e)
    End Sub
    Private Sub Element_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent LostFocus(sender, e)
    End Sub
    Private Sub Element_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent TextChanged(sender, e)
    End Sub
    Private Sub Element_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        RaiseEvent KeyPress(sender, e)
    End Sub
    Private Sub Element_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        RaiseEvent KeyDown(sender, e)
    End Sub
    Private Sub Element_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        RaiseEvent KeyUp(sender, e)
    End Sub
    Private Sub Element_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub
    Private Sub Element_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent MouseUp(sender, e)
    End Sub
    Private Sub Element_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent MouseMove(sender, e)
    End Sub
    Private Sub Element_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        RaiseEvent Validating(sender, e)
    End Sub
End Class

''' <summary>
''' ProvideProperty gives every Label an Index property in the designer, served by GetIndex and
''' SetIndex. The arrays below do the same for their own control types.
''' </summary>
<ProvideProperty("Index", GetType(Label))>
Public Class LabelArray
    Inherits ControlArrays(Of Label)
End Class

<ProvideProperty("Index", GetType(TextBox))>
Public Class TextBoxArray
    Inherits ControlArrays(Of TextBox)
End Class

<ProvideProperty("Index", GetType(GroupBox))>
Public Class GroupBoxArray
    Inherits ControlArrays(Of GroupBox)
End Class

<ProvideProperty("Index", GetType(Panel))>
Public Class PanelArray
    Inherits ControlArrays(Of Panel)
End Class

<ProvideProperty("Index", GetType(Button))>
Public Class ButtonArray
    Inherits ControlArrays(Of Button)
End Class

<ProvideProperty("Index", GetType(PictureBox))>
Public Class PictureBoxArray
    Inherits ControlArrays(Of PictureBox)
End Class

<ProvideProperty("Index", GetType(TreeView))>
Public Class TreeViewArray
    Inherits ControlArrays(Of TreeView)
End Class

<ProvideProperty("Index", GetType(Label3D))>
Public Class Label3DArray
    Inherits ControlArrays(Of Label3D)
End Class

<ProvideProperty("Index", GetType(CheckBox))>
Public Class CheckBoxArray
    Inherits ControlArrays(Of CheckBox)

    Public Event CheckedChanged As EventHandler
    Public Event CheckStateChanged As EventHandler

    Protected Overrides Sub HookElement(ByVal ctl As CheckBox)
        ' The base events are hooked first, then the check box events. UnhookElement removes both
        ' sets, so an element leaves with no array handler attached.
        MyBase.HookElement(ctl)
        AddHandler ctl.CheckedChanged, AddressOf Element_CheckedChanged
        AddHandler ctl.CheckStateChanged, AddressOf Element_CheckStateChanged
    End Sub

    Protected Overrides Sub UnhookElement(ByVal ctl As CheckBox)
        MyBase.UnhookElement(ctl)
        RemoveHandler ctl.CheckedChanged, AddressOf Element_CheckedChanged
        RemoveHandler ctl.CheckStateChanged, AddressOf Element_CheckStateChanged
    End Sub

    Private Sub Element_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent CheckedChanged(sender, e)
    End Sub
    Private Sub Element_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent CheckStateChanged(sender, e)
    End Sub
End Class

<ProvideProperty("Index", GetType(ComboBox))>
Public Class ComboBoxArray
    Inherits ControlArrays(Of ComboBox)

    Public Event SelectedIndexChanged As EventHandler

    Protected Overrides Sub HookElement(ByVal ctl As ComboBox)
        MyBase.HookElement(ctl)
        ' SelectedIndexChanged is hooked on top of the base events, and UnhookElement removes it
        ' together with them.
        AddHandler ctl.SelectedIndexChanged, AddressOf Element_SelectedIndexChanged
    End Sub

    Protected Overrides Sub UnhookElement(ByVal ctl As ComboBox)
        MyBase.UnhookElement(ctl)
        RemoveHandler ctl.SelectedIndexChanged, AddressOf Element_SelectedIndexChanged
    End Sub

    Private Sub Element_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SelectedIndexChanged(sender, e)
    End Sub
End Class
