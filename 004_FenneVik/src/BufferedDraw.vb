''' <summary>
''' Drawing surface of the graph windows (frmGraphT, frmGraphX): the code draws into Graphics, an
''' off-screen picture that stays until it is cleared, and Refresh/Invalidate copy it to the screen.
''' </summary>
Public Class BufferedDraw
    Inherits Panel

    Private bmpBuffer As Bitmap
    Private gBuffer As Graphics

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
        Me.TabStop = True
    End Sub

    ''' <summary>Graphics of the off-screen picture; it keeps the size of the client area.</summary>
    Public ReadOnly Property Graphics() As Graphics
        Get
            If gBuffer Is Nothing Then MakeBuffer()
            Return gBuffer
        End Get
    End Property

    ''' <summary>The off-screen picture itself (for copying a part of it, e.g. into a zoom view).</summary>
    Public ReadOnly Property Image() As Bitmap
        Get
            If bmpBuffer Is Nothing Then MakeBuffer()
            Return bmpBuffer
        End Get
    End Property

    Private Sub MakeBuffer()
        Dim wWidth As Integer = Math.Max(1, Me.ClientSize.Width)
        Dim wHeight As Integer = Math.Max(1, Me.ClientSize.Height)
        Dim bmpNew As New Bitmap(wWidth, wHeight)
        Dim gNew As Graphics = Graphics.FromImage(bmpNew)
        gNew.Clear(Me.BackColor)
        ' What was drawn stays when the surface grows or shrinks.
        If bmpBuffer IsNot Nothing Then
            gNew.DrawImageUnscaled(bmpBuffer, 0, 0)
            gBuffer.Dispose()
            bmpBuffer.Dispose()
        End If
        bmpBuffer = bmpNew
        gBuffer = gNew
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        If bmpBuffer IsNot Nothing AndAlso (bmpBuffer.Width <> Math.Max(1, Me.ClientSize.Width) OrElse bmpBuffer.Height <> Math.Max(1, Me.ClientSize.Height)) Then
            MakeBuffer()
        End If
        MyBase.OnResize(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If bmpBuffer IsNot Nothing Then
            e.Graphics.DrawImageUnscaled(bmpBuffer, 0, 0)
        Else
            e.Graphics.Clear(Me.BackColor)
        End If
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' A click gives the surface the focus, so that its key events (zoom keys) arrive.
        If Me.CanFocus Then Me.Focus()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If gBuffer IsNot Nothing Then gBuffer.Dispose()
            If bmpBuffer IsNot Nothing Then bmpBuffer.Dispose()
            gBuffer = Nothing
            bmpBuffer = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
