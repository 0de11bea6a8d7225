' Draws a pill-shaped button whose ends are semicircles of the control's height, rendering
' everything into an offscreen bitmap first. Mouse and Enter-key handlers move State between
' default, hover and pressed, and each change invalidates so OnPaint picks the matching fill.
' Enter and Leave track focus, which adds a dashed inset outline.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

<System.ComponentModel.DefaultEvent("Click")> _
Public Class RoundButton
    Inherits System.Windows.Forms.Control


    ''' <summary>
    ''' DefaultState and MouseOver share the gradient fill; only Click switches to the solid
    ''' ColorDown fill.
    ''' </summary>
    Public Enum eState
        DefaultState = 0
        MouseOver = 1
        Click = 2
    End Enum

    Private components As System.ComponentModel.Container = Nothing
    Private State As eState = eState.DefaultState
    Private hasFocus As Boolean = False

    Public Sub New()
        MyBase.New()
        ' SupportsTransparentBackColor must be set before BackColor becomes Transparent below, or
        ' the control rejects that color. UserPaint with AllPaintingInWmPaint and DoubleBuffer
        ' leaves all drawing to OnPaint.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.ContainerControl, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        BackColor = Color.Transparent
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim rtn = MyBase.CreateParams
            ' The assignment replaces every extended style the base class set with this single
            ' value, rather than adding to them.
            rtn.ExStyle = 20
            Return rtn
        End Get
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components Is Nothing)) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.Name = "RoundButton"
        Me.Size = New System.Drawing.Size(160, 112)
    End Sub

    Private _ColorUp1 As Color = Color.White
    Public Property ColorUp1() As Color
        Get
            Return _ColorUp1
        End Get
        Set(ByVal v As Color)
            _ColorUp1 = v
            Invalidate()
        End Set
    End Property

    Private _ColorUp2 As Color = Color.Gray
    Public Property ColorUp2() As Color
        Get
            Return _ColorUp2
        End Get
        Set(ByVal v As Color)
            _ColorUp2 = v
            Invalidate()
        End Set
    End Property

    Private _ColorDown As Color = Color.LightGray
    Public Property ColorDown() As Color
        Get
            Return _ColorDown
        End Get
        Set(ByVal v As Color)
            _ColorDown = v
            Invalidate()
        End Set
    End Property

    Private _ColorLine As Color = Color.Black
    Public Property ColorLine() As Color
        Get
            Return _ColorLine
        End Get
        Set(ByVal v As Color)
            _ColorLine = v
            Invalidate()
        End Set
    End Property

    Private _Image As Image = Nothing
    <System.ComponentModel.Localizable(True)> _
    Public Property Image() As Image
        Get
            Return _Image
        End Get
        Set(ByVal value As Image)
            _Image = value
            Invalidate()
        End Set
    End Property

    Private _ImageAlign As ContentAlignment = ContentAlignment.BottomCenter

    ''' <summary>
    ''' Browsable and serialized so Text appears and persists in the designer; the setter repaints
    ''' because OnPaint draws the text centered.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility( System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height
        ' The radius is half the height, so each end is a full semicircle. At the default 160 by
        ' 112, r is 56, the top edge runs from x 56 to 103, and the right arc's box starts at x
        ' 48.
        Dim r As Single = Me.Height / 2
        Dim d As Single = 2 * r
        Dim iB As Bitmap = New Bitmap(Me.Width, Me.Height)
        Dim iG As Graphics = Graphics.FromImage(iB)
        iG.Clear(Me.BackColor)

        Dim rtnPath As GraphicsPath = New GraphicsPath
        ' The outline goes top edge, right arc from -90 sweeping 180 degrees, bottom edge back,
        ' then left arc from 90 sweeping 180. The minus ones keep the stroke on the last pixel row
        ' and column.
        rtnPath.AddLine(r, 0, w - r - 1, 0)
        rtnPath.AddArc(w - d, 0, d - 1, d - 1, -90, 180)
        rtnPath.AddLine(w - r, h - 1, r, h - 1)
        rtnPath.AddArc(0, 0, d - 1, d - 1, 90, 180)

        rtnPath.CloseFigure()

        Dim rtnFont As Font = Me.Font
        ' Text is centered by measuring it on the offscreen graphics; for example, a 60-pixel-wide
        ' string at width 160 starts at x 50.
        Dim fx As Single = (w - iG.MeasureString(Me.Text, rtnFont).Width) / 2
        Dim fy As Single = (h - iG.MeasureString(Me.Text, rtnFont).Height) / 2

        Select Case State
            Case eState.DefaultState, eState.MouseOver
                Dim lgBrush As LinearGradientBrush = _
                New LinearGradientBrush( _
                New Point(0, 0), _
                 New Point(0, h), _
                _ColorUp1, _
                _ColorUp2)
                ' The gradient runs vertically from ColorUp1 at the top to ColorUp2 at the bottom.
                lgBrush.WrapMode = WrapMode.TileFlipX
                iG.FillPath(lgBrush, rtnPath)
            Case eState.Click
                iG.FillPath(New SolidBrush(_ColorDown), rtnPath)
        End Select

        iG.SmoothingMode = SmoothingMode.AntiAlias
        iG.DrawPath(New Pen(Me.ColorLine, 1), rtnPath)
        iG.SmoothingMode = SmoothingMode.Default

        If Me.Enabled Then
            If _Image IsNot Nothing Then
                Dim offset As Integer = 0
                Dim x2 As Integer = ((Width - Image.Width) / 2) + offset
                Dim y2 As Integer = ((Height - Image.Height) / 2) + offset
                Dim imageRectangle As Rectangle = New Rectangle(x2, y2, _Image.Width, _Image.Height)
                Dim iAttributes As System.Drawing.Imaging.ImageAttributes = New System.Drawing.Imaging.ImageAttributes()
                ' The image's top-left pixel color is keyed out, so that color becomes transparent
                ' wherever it appears in the image.
                iAttributes.SetColorKey(Me.BackgroundImageColor(Me.Image), Me.BackgroundImageColor(Me.Image))
                iG.DrawImage(Me.Image, imageRectangle, 0, 0, _Image.Width, _Image.Height, GraphicsUnit.Pixel, iAttributes)
            End If
            If State = eState.MouseOver Then
                iG.DrawString(Me.Text, rtnFont, New SolidBrush(Me.ForeColor), fx - 1, fy + 1)
            Else
                iG.DrawString(Me.Text, rtnFont, New SolidBrush(Me.ForeColor), fx - 1, fy + 1)
            End If
        Else
            ' Disabled text is embossed: a white copy one pixel right and down sits under the gray
            ' copy.
            iG.DrawString(Me.Text, rtnFont, New SolidBrush(Color.White), fx, fy + 2)
            iG.DrawString(Me.Text, rtnFont, New SolidBrush(Color.Gray), fx - 1, fy + 1)
        End If

        If hasFocus Then

            ' The focus outline is the same pill shape inset by t on every side, with radius r
            ' minus t; at height 112 its arcs use a 101-pixel box.
            Dim t As Integer = 5

            rtnPath.ClearMarkers()
            rtnPath = New GraphicsPath
            rtnPath.AddLine(r + t, t, w - r - 1 - t, t)
            rtnPath.AddArc(w - d + t - 1, t, ((r - t) * 2) - 1, ((r - t) * 2) - 1, -90, 180)
            rtnPath.AddLine(w - r - t - 1, h - 1 - t, r + t, h - 1 - t)
            rtnPath.AddArc(t, t, ((r - t) * 2) - 1, ((r - t) * 2) - 1, 90, 180)
            rtnPath.CloseFigure()

            Dim focusControlLine = New Pen(Color.Gray, 1)
            focusControlLine.DashStyle = Drawing2D.DashStyle.Dash
            iG.SmoothingMode = SmoothingMode.AntiAlias
            iG.DrawPath(focusControlLine, rtnPath)

            iG.SmoothingMode = SmoothingMode.Default

        End If

        rtnPath.Dispose()
        ' Turning every BackColor pixel transparent lets the parent show through the corners
        ' outside the pill. Any drawn pixel of exactly that color turns transparent too.
        iB.MakeTransparent(Me.BackColor)
        e.Graphics.DrawImage(iB, 0, 0)
        iB.Dispose()

    End Sub

    Private Sub RoundButton_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.State = eState.DefaultState Then
            State = eState.MouseOver
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Hover is entered only from DefaultState, so a press still in progress keeps its pressed
    ''' look.
    ''' </summary>
    Private Sub RoundButton_MouseEnter(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.MouseEnter
        If Me.State = eState.DefaultState Then
            State = eState.MouseOver
            Me.Invalidate()
        End If
    End Sub

    Private Sub RoundButton_MouseLeave(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.MouseLeave
        ' Leaving always resets to DefaultState, which drops the pressed look even while the mouse
        ' button is held.
        State = eState.DefaultState
        Me.Invalidate()
    End Sub

    Private Sub RoundButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The pressed look appears only when the pointer is already over the button, which
        ' MouseEnter sets up.
        If Me.State = eState.MouseOver Then
            State = eState.Click
            Me.Invalidate()
        End If
    End Sub

    Private Sub RoundButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Release always returns to hover; MouseLeave resets to default once the pointer is
        ' outside.
        State = eState.MouseOver
        Me.Invalidate()
    End Sub

    Private Sub RoundButton_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        hasFocus = True
        Me.Invalidate()
    End Sub

    Private Sub RoundButton_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        hasFocus = False
        Me.Invalidate()
    End Sub

    Private Sub RoundButton_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter shows the pressed fill and raises Click on key down; KeyUp restores the
            ' default fill, not hover.
            State = eState.Click
            Me.OnClick(e)
            Me.Invalidate()
        End If
    End Sub

    Private Sub RoundButton_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Enter Then
            State = eState.DefaultState
            Me.Invalidate()
        End If
    End Sub

    Private Sub RoundButton_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Invalidate()
    End Sub

    Private Function BackgroundImageColor(ByVal image As System.Drawing.Image) As System.Drawing.Color
        ' Copies the image into a Bitmap so GetPixel can be used, then reads the top-left pixel;
        ' this runs twice per paint.
        Dim backColorBMP As Bitmap = New Bitmap(image)
        Return backColorBMP.GetPixel(0, 0)

    End Function

End Class
