' Builds a rectangle as a four-point polygon, so Drive and Mirror turn every corner.
Option Explicit On
Option Strict On
<Serializable()> Public NotInheritable Class vp_RectangleP
    Inherits vp_Polygon

    Public Sub New()
    End Sub

    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        Me.Viewport = _Viewport
    End Sub

    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        SetValueC(AX, AY, EX - AX, EY - AY)
    End Sub

    Public Sub SetValueC(ByVal AX As Double, ByVal AY As Double, ByVal cx As Double, ByVal cy As Double)
        ' Corners are created once, then walked from (AX, AY) by relative steps to (AX + cx, AY),
        ' (AX + cx, AY + cy) and (AX, AY + cy).
        If Count = 0 Then CreatePoints(4)
        SetPoint(0, AX, AY)
        SetPointDelta(1, cx, 0)
        SetPointDelta(2, 0, cy)
        SetPointDelta(3, -cx, 0)
    End Sub
End Class
