Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Public Class TransparentLabel : Inherits Control
    'Purpose: Transparent Label
    'Options:
    '  BackColor is transparent
    '  Font, ForeColor, and Text can all be set as normal
    '    Note, because of Invalidation, other changed properties will not retain in IDE

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        ' No background is painted, so the whole control must be redrawn when the text changes.
        Invalidate()
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim tb As Brush = New SolidBrush(Me.ForeColor)
        ' The offsets work out to (-1, 0), so the text starts one pixel left of the control's
        ' edge.
        e.Graphics.DrawString(Me.Text, Me.Font, tb, New PointF(3.0F - 4.0F, 3.0F - 3.0F))
        tb.Dispose()
    End Sub
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
        'Overriding paint background to not call the default background
        'This function is also necessary to keep the transparency from breaking
        'when resizing and changing text.
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H20 is WS_EX_TRANSPARENT: windows beneath paint first, and they show through
            ' because OnPaintBackground draws nothing.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property
End Class
