''' <summary>
''' Arguments of ExpandFrame.ExpandChanged: the new expanded state.
''' </summary>
Public Class ExpandChangedEventArgs
    Inherits EventArgs

    Public Sub New(ByVal expand As Boolean)
        _Expand = expand
    End Sub

    Public ReadOnly Property Expand As Boolean
End Class

''' <summary>
''' ExpandablePanel with a coloured header bar that carries a text. Collapsed, only the header
''' is shown (Min is the header height).
''' </summary>
Public Class ExpandFrame
    Inherits ExpandablePanel

    ''' <summary>
    ''' One constant sizes both the painted header bar and the collapsed height set as Min, so the
    ''' two stay equal.
    ''' </summary>
    Private Const HeaderHeight As Integer = 24

    Public Event ExpandChanged(ByVal sender As Object, ByVal e As ExpandChangedEventArgs)

    Public Sub New()
        Me.Min = HeaderHeight
    End Sub

    ''' <summary>
    ''' Expand only forwards to the inherited Expanded. ExpandChanged is raised from the base's
    ''' ExpandedChanged event, not from this setter.
    ''' </summary>
    Public Property Expand As Boolean
        Get
            Return Me.Expanded
        End Get
        Set(ByVal value As Boolean)
            Me.Expanded = value
        End Set
    End Property

    Private _HeaderText As String = ""
    Public Property HeaderText As String
        Get
            Return _HeaderText
        End Get
        Set(ByVal value As String)
            _HeaderText = value
            Me.Invalidate()
        End Set
    End Property

    Private _HeaderColor As Color = SystemColors.ActiveCaption
    Public Property HeaderColor As Color
        Get
            Return _HeaderColor
        End Get
        Set(ByVal value As Color)
            _HeaderColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Relays the base event as ExpandChanged, carrying the Expanded value read when the event
    ''' arrives.
    ''' </summary>
    Private Sub ExpandFrame_ExpandedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ExpandedChanged
        RaiseEvent ExpandChanged(Me, New ExpandChangedEventArgs(Me.Expanded))
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim header As New Rectangle(0, 0, Me.ClientSize.Width, HeaderHeight)
        ' A panel with no width has an empty header, for which the gradient brush cannot be
        ' created.
        If header.Width <= 0 Then Exit Sub
        ' The bar fades from HeaderColor on the left into the panel's BackColor on the right.
        Using brush As New Drawing2D.LinearGradientBrush(header, _HeaderColor, Me.BackColor, Drawing2D.LinearGradientMode.Horizontal)
            e.Graphics.FillRectangle(brush, header)
        End Using
        Using headerFont As New Font(Me.Font, FontStyle.Bold)
            ' The white bold text starts 4 px in, is centred in the 24 px bar and ends in an
            ' ellipsis when it is wider than the bar minus 4.
            TextRenderer.DrawText(e.Graphics, _HeaderText, headerFont, New Rectangle(4, 0, header.Width - 4, HeaderHeight), Color.White, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Using
    End Sub

End Class
