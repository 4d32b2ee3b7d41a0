''' <summary>
''' Group box of frmCompareParams: a frame whose caption and border take the control's ForeColor.
''' </summary>
Public Class FenneVikGroupBox
    Inherits GroupBox

    Public Sub New()
        MyBase.New()
        ' UserPaint makes OnPaint draw the whole frame itself. ResizeRedraw is needed because the
        ' border rectangle depends on Width and Height, so a resize without it would leave a stale
        ' border.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim szText As SizeF = e.Graphics.MeasureString(Me.Text, Me.Font)
        ' The top edge of the border sits at half the caption height, so the line runs through the
        ' middle of the text. For a caption 14 pixels high, the border starts at y = 7.
        Dim wTop As Integer = CInt(szText.Height / 2)
        e.Graphics.Clear(Me.BackColor)
        Using pen As New Pen(Me.ForeColor)
            e.Graphics.DrawRectangle(pen, 0, wTop, Me.Width - 1, Me.Height - wTop - 1)
        End Using
        If Me.Text <> "" Then
            Using brBack As New SolidBrush(Me.BackColor), brText As New SolidBrush(Me.ForeColor)
                ' This fills the caption area with BackColor before the text is drawn. That erases
                ' the border line behind the caption, starting 6 pixels from the left edge.
                e.Graphics.FillRectangle(brBack, 6, 0, szText.Width, szText.Height)
                e.Graphics.DrawString(Me.Text, Me.Font, brText, 6, 0)
            End Using
        End If
    End Sub
End Class
