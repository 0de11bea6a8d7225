''' <summary>
''' Draws one line of text with the report's inline markup (see Markup) and reports its width.
''' Widths and tab stops are in the page units of the Graphics.
''' </summary>
Public Class FString

    Private _TextWidth As Single
    Private _Format As StringFormat

    ''' <summary>
    ''' Left: x is the left edge; Center: x is the centre; Right: x is the right edge.
    ''' </summary>
    Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Left
    ''' <summary>
    ''' Near: y is the top of the line; Center: its middle; Far: its bottom.
    ''' </summary>
    Public Property VerticalAlignment As StringAlignment = StringAlignment.Near

    Public Sub New()
        _Format = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        _Format.FormatFlags = _Format.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
    End Sub

    ''' <summary>
    ''' Width of the text last drawn.
    ''' </summary>
    Public ReadOnly Property TextWidth As Single
        Get
            Return _TextWidth
        End Get
    End Property

    Public Sub Draw(ByVal text As String, ByVal g As Graphics, ByVal font As Font, ByVal brush As Brush, ByVal x As Single, ByVal y As Single)
        Dim runs As List(Of Markup.Run) = Markup.Parse(text)
        ' Only a centred or right-aligned line needs its width before it is drawn.
        If HorizontalAlignment <> HorizontalAlignment.Left Then
            Dim width As Single = Layout(runs, g, font, Nothing, 0, 0)
            x -= If(HorizontalAlignment = HorizontalAlignment.Center, width / 2, width)
        End If
        Select Case VerticalAlignment
            Case StringAlignment.Center : y -= font.GetHeight(g) / 2
            Case StringAlignment.Far : y -= font.GetHeight(g)
        End Select
        _TextWidth = Layout(runs, g, font, brush, x, y)
    End Sub

    ''' <summary>
    ''' Places the runs from x (drawing them when brush is set) and returns the width taken.
    ''' Subscripts are 0.7 of the size and lowered.
    ''' </summary>
    Private Function Layout(ByVal runs As List(Of Markup.Run), ByVal g As Graphics, ByVal font As Font, ByVal brush As Brush, ByVal x As Single, ByVal y As Single) As Single
        Dim pos As Single = 0
        For Each r As Markup.Run In runs
            If Not Single.IsNaN(r.Tab) Then pos = r.Tab
            If r.Text.Length = 0 Then Continue For
            Using f As New Font(font.FontFamily, If(r.Subscript, font.Size * 0.7F, font.Size), font.Style Or r.Style, font.Unit)
                Dim dy As Single = If(r.Subscript, font.GetHeight(g) * 0.45F, 0)
                If brush IsNot Nothing Then PageGraphics.DrawString(g, r.Text, f, brush, x + pos, y + dy, _Format)
                pos += PageGraphics.MeasureString(g, r.Text, f, New PointF(0, 0), _Format).Width
            End Using
        Next
        Return pos
    End Function

End Class
