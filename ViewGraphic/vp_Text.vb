Option Explicit On
Option Strict On
''' <summary>
''' Single-line text at an insert point. Angle is in radians, counter-clockwise; the text is
''' placed by HorizontalAlignment and VerticalAlignment around the point.
''' </summary>
<Serializable()> Public Class vp_Text
    Inherits vp_ViewBase

    Public Enum DirectionTextAlign
        LeftToRight
        BottomToTop
    End Enum

    Private _InsertPoint As New vp_Point(0, 0)
    Private _Text As String = String.Empty
    ''' <summary>
    ''' Nothing means the viewport's font, read at draw time, so font size changes and the
    ''' underlined hover font reach the text.
    ''' </summary>
    Private _Font As Font
    Private _Angle As Double
    Private _HorizontalAlignment As StringAlignment = StringAlignment.Near
    Private _VerticalAlignment As StringAlignment = StringAlignment.Far
    Private _DirectionAlignment As DirectionTextAlign = DirectionTextAlign.LeftToRight
    Private _Color As Color = Color.Black

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property InsertPoint() As vp_Point
        Get
            Return _InsertPoint
        End Get
    End Property

    Public Property Angle() As Double
        Get
            Return _Angle
        End Get
        Set(ByVal value As Double)
            _Angle = value
        End Set
    End Property

    Public Property Angle_DEG() As Double
        Get
            Return _Angle * 180 / Math.PI
        End Get
        Set(ByVal value As Double)
            _Angle = value * Math.PI / 180
        End Set
    End Property

    Public Property HorizontalAlignment() As StringAlignment
        Get
            Return _HorizontalAlignment
        End Get
        Set(ByVal value As StringAlignment)
            _HorizontalAlignment = value
        End Set
    End Property

    Public Property VerticalAlignment() As StringAlignment
        Get
            Return _VerticalAlignment
        End Get
        Set(ByVal value As StringAlignment)
            _VerticalAlignment = value
        End Set
    End Property

    Public Property DirectionAlignment() As DirectionTextAlign
        Get
            Return _DirectionAlignment
        End Get
        Set(ByVal value As DirectionTextAlign)
            _DirectionAlignment = value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return _Color
        End Get
        Set(ByVal value As Color)
            _Color = value
        End Set
    End Property

    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal Text As String)
        SetValue(X, Y, Text, Nothing)
    End Sub

    ''' <summary>
    ''' Passing the viewport's own font (or Nothing) keeps the text on the viewport's font.
    ''' </summary>
    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal Text As String, ByVal Font As Font)
        _InsertPoint.X = X
        _InsertPoint.Y = Y
        _Text = Text
        If Viewport IsNot Nothing AndAlso Font Is Viewport.Font Then Font = Nothing
        _Font = Font
        SetMinMax()
    End Sub

    Private ReadOnly Property CurrentFont() As Font
        Get
            If _Font Is Nothing Then Return Viewport.Font
            Return _Font
        End Get
    End Property

    Public Function MeasureString(ByVal objG As Graphics) As SizeF
        Return SellaVia.PageGraphics.MeasureString(objG, _Text, CurrentFont)
    End Function

    ''' <summary>
    ''' Screen Y points down, so the model angle is turned the other way. BottomToTop stands the
    ''' text on end a quarter turn further, reading away from its point.
    ''' </summary>
    Public Overrides Sub Draw(ByRef objG As Graphics)
        Dim myBrush As New SolidBrush(Viewport.ConvertColor(_Color))
        Dim myFormat As New StringFormat
        Dim Deg As Double = Angle_DEG
        myFormat.Alignment = _HorizontalAlignment
        myFormat.LineAlignment = _VerticalAlignment
        If _DirectionAlignment = DirectionTextAlign.BottomToTop Then
            Deg += 90
            myFormat.Alignment = StringAlignment.Near
            myFormat.LineAlignment = StringAlignment.Center
        End If
        Viewport.TransformPoint(_InsertPoint)
        Dim State As Drawing2D.GraphicsState = objG.Save()
        objG.TranslateTransform(_InsertPoint.XDraw, _InsertPoint.YDraw)
        objG.RotateTransform(CSng(-Deg))
        SellaVia.PageGraphics.DrawString(objG, _Text, CurrentFont, myBrush, 0, 0, myFormat)
        objG.Restore(State)
        myFormat.Dispose()
        myBrush.Dispose()
    End Sub

    ''' <summary>
    ''' The text height is the font height as it shows on screen, in model units.
    ''' </summary>
    Public Overrides Sub DXF()
        Dim Height As Double = Math.Abs(Viewport.Y_phys(0) - Viewport.Y_phys(CurrentFont.Height))
        clsDXF.Obj.DXF_Text(Viewport.DXFLayer, DXFColor, _InsertPoint.X, _InsertPoint.Y, Height, _Text, Angle_DEG, _HorizontalAlignment, _VerticalAlignment)
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Geo.Move(_InsertPoint, dx, dy)
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Only the insert point turns; callers turn Angle themselves.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(_InsertPoint, DrivePoint, Angle)
        SetMinMax()
    End Sub

    ''' <summary>
    ''' Only the insert point is mirrored, so the text stays readable.
    ''' </summary>
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(_InsertPoint, BasisPoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            SetMinMax()
        End If
    End Sub

    ''' <summary>
    ''' The text's size depends on the screen scale, so the bounds are the insert point alone.
    ''' </summary>
    Protected Overrides Sub SetBounds()
        _Bounds = New RectangleF(CSng(_InsertPoint.X), CSng(_InsertPoint.Y), 0, 0)
    End Sub

    Protected Overrides Sub SetMinMax()
        Viewport.MinMaxXY(_InsertPoint)
        SetBounds()
    End Sub
End Class
