''' <summary>
''' The details toggle of a dialog: an arrow in a round button that points down while the
''' details are closed and up while they are open. Each click flips it; the dialog handles Click
''' to show or hide its details area.
''' </summary>
Public Class ExpandControl
    Inherits Control

    Private _expanded As Boolean = False

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or
                 ControlStyles.SupportsTransparentBackColor, True)
        Cursor = Cursors.Hand
        Size = New Size(21, 21)
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        _expanded = Not _expanded
        Invalidate()
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' The round button takes the height of the control, on its left; any text follows it.
        Dim d As Integer = Math.Max(1, Math.Min(ClientSize.Height, ClientSize.Width) - 1)
        Dim circle As New Rectangle(0, (ClientSize.Height - d) \ 2, d, d)
        Using back As New SolidBrush(SystemColors.Window),
              border As New Pen(SystemColors.ControlDark)
            g.FillEllipse(back, circle)
            g.DrawEllipse(border, circle)
        End Using

        ' A chevron, a quarter of the circle high, pointing up when expanded.
        Dim cx As Single = circle.Left + d / 2.0F
        Dim cy As Single = circle.Top + d / 2.0F
        Dim w As Single = d / 4.0F
        Dim h As Single = If(_expanded, -d / 8.0F, d / 8.0F)
        Using arrow As New Pen(ForeColor, Math.Max(1.5F, d / 10.0F))
            g.DrawLines(arrow, {New PointF(cx - w, cy - h), New PointF(cx, cy + h), New PointF(cx + w, cy - h)})
        End Using

        If Not String.IsNullOrEmpty(Text) Then
            Dim textArea As New Rectangle(circle.Right + 4, 0, Math.Max(0, ClientSize.Width - circle.Right - 4), ClientSize.Height)
            TextRenderer.DrawText(g, Text, Font, textArea, ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End If
    End Sub
End Class
