''' <summary>
''' Section caption: the text followed by a line that fades from Color1 to Color2.
''' </summary>
Public Class CommentLine
    Inherits Control

    Public Sub New()
        ' ResizeRedraw repaints on every resize, which the line needs because its width and height
        ' come from ClientSize. Double buffering keeps those repaints from flickering.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        TabStop = False
    End Sub

    Private _Color1 As Color = Color.Gray
    Public Property Color1 As Color
        Get
            Return _Color1
        End Get
        Set(ByVal value As Color)
            _Color1 = value
            Invalidate()
        End Set
    End Property

    Private _Color2 As Color = Color.White
    Public Property Color2 As Color
        Get
            Return _Color2
        End Get
        Set(ByVal value As Color)
            _Color2 = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim textWidth As Integer = 0
        If Text <> "" Then
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(0, 0), ForeColor)
            textWidth = TextRenderer.MeasureText(e.Graphics, Text, Font).Width + 4
        End If
        ' The line starts 4 px after the text and runs to the right edge, 2 px high at mid-height:
        ' with width 200, height 20 and 60 px of text it spans x 64 to 200 at y 10.
        Dim line As New Rectangle(textWidth, ClientSize.Height \ 2, ClientSize.Width - textWidth, 2)
        ' When the text fills the control the width is zero or less, and no gradient brush can be
        ' made for an empty rectangle.
        If line.Width <= 0 Then Exit Sub
        Using brush As New Drawing2D.LinearGradientBrush(line, _Color1, _Color2, Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(brush, line)
        End Using
    End Sub

End Class
