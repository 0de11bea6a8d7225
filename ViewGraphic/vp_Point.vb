Option Explicit On
Option Strict On
''' <summary>
''' Point in model units (Y up). XDraw and YDraw hold its screen position from the last
''' vp_Viewport.TransformPoint. A class, so shapes can share and change a point in place.
''' </summary>
<Serializable()> Public Class vp_Point

    Private _X As Double
    Private _Y As Double
    Private _XDraw As Single
    Private _YDraw As Single

    Public Sub New()
    End Sub

    Public Sub New(ByVal X As Double, ByVal Y As Double)
        _X = X
        _Y = Y
    End Sub

    Public Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal value As Double)
            _X = value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal value As Double)
            _Y = value
        End Set
    End Property

    Public Property XDraw() As Single
        Get
            Return _XDraw
        End Get
        Set(ByVal value As Single)
            _XDraw = value
        End Set
    End Property

    Public Property YDraw() As Single
        Get
            Return _YDraw
        End Get
        Set(ByVal value As Single)
            _YDraw = value
        End Set
    End Property

    ''' <summary>
    ''' A new, independent point with the same model and screen coordinates.
    ''' </summary>
    Public Function Clone() As vp_Point
        Return DirectCast(Me.MemberwiseClone(), vp_Point)
    End Function
End Class
