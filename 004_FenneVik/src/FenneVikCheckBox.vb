''' <summary>
''' Draws a small flat box that shows a checkmark image when checked and toggles on a left mouse
''' press, Space or Enter. Each state change goes through the Checked setter, which ignores repeats,
''' swaps the image via SetCheckmark, then raises CheckedChanged. OnPaint adds a 1-pixel border
''' because the flat border size is zero.
''' </summary>
Public Class FenneVikCheckBox
    Inherits Button

    Public Property Checked As Boolean
        Set(value As Boolean)
            ' Repeats return here, so there is no image swap or event.
            If _Checked = value Then Exit Property
            _Checked = value
            SetCheckmark()
            RaiseEvent CheckedChanged(Me, Nothing)
        End Set
        Get
            Return _Checked
        End Get
    End Property

    Protected Overrides ReadOnly Property ShowFocusCues As Boolean
        Get
            Return False
        End Get
    End Property

    Private _Checked As Boolean
    Public Event CheckedChanged As EventHandler

    Sub New()
        BackColor = Color.White
        Size = New Size(14, 14)
        FlatAppearance.BorderColor = Color.Black
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        BackgroundImageLayout = ImageLayout.Center
        TextImageRelation = TextImageRelation.ImageAboveText
        Text = ""
        ' _Checked already starts False, so this exits early without setting an image.
        Checked = False
    End Sub

    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        MyBase.OnBackColorChanged(e)
        ' Keeps the flat button from changing shade under the mouse.
        FlatAppearance.MouseDownBackColor = BackColor
        FlatAppearance.MouseOverBackColor = BackColor
    End Sub

    Private Sub SetCheckmark()
        Dim oldImage As System.Drawing.Image = Image
        If Checked Then
            Image = My.Resources.checkmark.ToBitmap()
        Else
            Image = Nothing
        End If
        ' Disposed only after Image is replaced, so the control never shows a disposed bitmap.
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using rectBorderColorPen As New Pen(FlatAppearance.BorderColor, 1)
            ' A 1-pixel pen draws Width+1 pixels, so a 14x14 box gets its border on pixels 0 to
            ' 13.
            Dim rectBorderBounds As New Rectangle(0, 0, Size.Width - 1, Size.Height - 1)
            e.Graphics.DrawRectangle(rectBorderColorPen, rectBorderBounds)
        End Using
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If e.KeyChar = Chr(Keys.Space) Then CheckedStatusChange()
    End Sub

    Protected Overrides Sub OnPreviewKeyDown(ByVal e As PreviewKeyDownEventArgs)
        MyBase.OnPreviewKeyDown(e)
        If e.KeyCode = Keys.Enter Then CheckedStatusChange()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
        MyBase.OnMouseDown(mevent)
        If mevent.Button = Windows.Forms.MouseButtons.Left Then CheckedStatusChange()
    End Sub

    Private Sub CheckedStatusChange()
        Checked = Not Checked
        SetCheckmark()
    End Sub

End Class
