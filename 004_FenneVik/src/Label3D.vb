''' <summary>
''' Draws a header label whose look is redrawn whenever it changes. Every property setter stores its
''' value and repaints at once, and the Paint, Resize and LocationChanged handlers repaint as well.
''' Each repaint renders the whole client area into an off-screen bitmap (background, optional
''' vertical gradient, caption and square beveled edges) and then copies that bitmap onto the
''' control in one call.
''' </summary>
Public Class Label3D

    ''' <summary>
    ''' Pen width in pixels, shared by both edge pens.
    ''' </summary>
    Private intBorder As Integer = 2
    ''' <summary>
    ''' Edge lines are drawn only while this is 0.
    ''' </summary>
    Private intRoundness As Integer = 0
    Private Gradient As Boolean
    Private strText As String = "Header"
    Private cTopColor As Color = SystemColors.Window
    Private cBottomColor As Color = SystemColors.Control
    Private cTextColor As Color = SystemColors.ControlText
    Private cTopEdgeColor As Color = Color.White
    Private cBottomEdgeColor As Color = Color.Black
    ''' <summary>
    ''' Horizontal and vertical placement of the caption inside the text rectangle.
    ''' </summary>
    Private poStringAlignment As StringAlignment = StringAlignment.Near
    Private poLineAlignment As StringAlignment = StringAlignment.Center

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Like every setter below, this assigns the field and then calls DrawGraphics, so the change
    ''' shows without waiting for a Paint.
    ''' </summary>
    Public Property BottomEdgeColor() As Color
        Set(ByVal value As Color)
            cBottomEdgeColor = Value
            DrawGraphics()
        End Set
        Get
            Return cBottomEdgeColor
        End Get
    End Property

    Public Property TopEdgeColor() As Color
        Set(ByVal value As Color)
            cTopEdgeColor = Value
            DrawGraphics()
        End Set
        Get
            Return cTopEdgeColor
        End Get
    End Property

    Public Property TextColor() As Color
        Set(ByVal value As Color)
            cTextColor = Value
            DrawGraphics()
        End Set
        Get
            Return cTextColor
        End Get
    End Property

    Public Property BottomColor() As Color
        Set(ByVal value As Color)
            cBottomColor = Value
            DrawGraphics()
        End Set
        Get
            Return cBottomColor
        End Get
    End Property

    Public Property TopColor() As Color
        Set(ByVal value As Color)
            cTopColor = Value
            DrawGraphics()
        End Set
        Get
            Return cTopColor
        End Get
    End Property

    Public Property DrawGradient() As Boolean
        Set(ByVal Value As Boolean)
            Gradient = Value
            DrawGraphics()
        End Set
        Get
            Return Gradient
        End Get
    End Property

    Public Property Caption() As String
        Set(ByVal value As String)
            If Not (Me Is Nothing) Then
                strText = Value
                DrawGraphics()
            End If
        End Set
        Get
            Return strText
        End Get
    End Property

    Public Property BorderSize() As Integer
        Set(ByVal value As Integer)
            intBorder = Value
            DrawGraphics()
        End Set
        Get
            Return intBorder
        End Get
    End Property

    Public Property Roundness() As Integer
        Set(ByVal value As Integer)
            intRoundness = Value
            DrawGraphics()
        End Set
        Get
            Return intRoundness
        End Get
    End Property

    Public Property String_Alignment() As StringAlignment
        Set(ByVal value As StringAlignment)
            poStringAlignment = Value
            DrawGraphics()
        End Set
        Get
            Return poStringAlignment
        End Get
    End Property

    Public Property Line_Alignment() As StringAlignment
        Set(ByVal value As StringAlignment)
            poLineAlignment = Value
            DrawGraphics()
        End Set
        Get
            Return poLineAlignment
        End Get
    End Property

    Public Sub DrawGraphics()

        ' The bitmap and rectangles take the client size at the moment of the call, which is why a
        ' Resize has to trigger a redraw.
        Dim bmImage As New System.Drawing.Bitmap(Me.ClientSize.Width, Me.ClientSize.Height)
        Dim gfx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmImage)
        Dim rc As New RectangleF(0, 0, Me.ClientSize.Width, Me.ClientSize.Height)
        ' Two pixels narrower than the client area so far-aligned text stays clear of the right
        ' edge line. For a control 100 pixels wide, the text area ends at x=98.
        Dim rcText As New RectangleF(0, 0, Me.ClientSize.Width - 2, Me.ClientSize.Height)
        Dim sf As New StringFormat
        sf.LineAlignment = Me.Line_Alignment
        sf.Alignment = Me.String_Alignment
        Dim TopLeftPen As New Pen(cTopEdgeColor, intBorder)
        Dim BottomRightPen As New Pen(cBottomEdgeColor, intBorder)

        With gfx
            ' Clear control client area
            .Clear(Me.BackColor)
            ' Draw gradient 
            If Gradient Then
                ' An angle of 90 runs the gradient downward, with TopColor at the top row and
                ' BottomColor at the bottom.
                Dim LGBrush As New  _
                System.Drawing.Drawing2D.LinearGradientBrush(rc, cTopColor, cBottomColor, 90)
                .FillRectangle(LGBrush, rc)
                LGBrush.Dispose()
            End If
            ' Both gradient stops are TextColor, so this brush paints one solid color.
            Using TextBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
            rc, cTextColor, cTextColor, 0)
                .DrawString(strText, Me.Font, TextBrush, rcText, sf)
            End Using

            'EDGES
            If intRoundness = 0 Then
                ' Pens are centered on their lines, and Bottom and Right equal the bitmap's height
                ' and width, one past the last pixel. Only the inner half of each stroke lands on
                ' the image, so with BorderSize 2 each edge shows about one pixel.
                .DrawLine(BottomRightPen, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
                .DrawLine(BottomRightPen, rc.Right, rc.Top, rc.Right, rc.Bottom)
                ' Top and left are drawn last, so at the corners where they meet the bottom and
                ' right lines, the top edge color covers them.
                .DrawLine(TopLeftPen, rc.Left, rc.Top, rc.Right, rc.Top)
                .DrawLine(TopLeftPen, rc.Left, rc.Top, rc.Left, rc.Bottom)
            End If
        End With

        If Me IsNot Nothing Then
            ' The bitmap is drawn through a fresh Graphics from CreateGraphics rather than a
            ' PaintEventArgs one, so setters can redraw outside a Paint event.
            Dim g As System.Drawing.Graphics = Me.CreateGraphics
            g.DrawImageUnscaled(bmImage, 0, 0)
            g.Dispose()
        End If
        ' Every pen, format and graphics object made above is released here, and the brushes were
        ' already released where they were used.
        TopLeftPen.Dispose()
        BottomRightPen.Dispose()
        sf.Dispose()
        gfx.Dispose()
        bmImage.Dispose()
    End Sub

    ''' <summary>
    ''' Repainting on Paint restores the image after the window is covered or invalidated.
    ''' </summary>
    Private Sub LabelHeading_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        DrawGraphics()
    End Sub

    Private Sub LabelHeading_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        DrawGraphics()
    End Sub

    ''' <summary>
    ''' A move also triggers a full repaint of the image.
    ''' </summary>
    Private Sub LabelHeading_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    MyBase.LocationChanged
        DrawGraphics()
    End Sub

End Class
