Option Explicit On
Option Strict On
''' <summary>
''' Plane geometry on model points. Angles are counter-clockwise; the point arguments are changed
''' in place.
''' </summary>
Public NotInheritable Class Geo

    Private Sub New()
    End Sub

    Public Shared Sub DrivePoint_RAD(ByVal P As vp_Point, ByVal Center As vp_Point, ByVal Rad As Double)
        Dim dx As Double = P.X - Center.X
        Dim dy As Double = P.Y - Center.Y
        P.X = Center.X + dx * Math.Cos(Rad) - dy * Math.Sin(Rad)
        P.Y = Center.Y + dx * Math.Sin(Rad) + dy * Math.Cos(Rad)
    End Sub

    ''' <summary>
    ''' Example: (10,0) about (0,0) by 90 gives (0,10).
    ''' </summary>
    Public Shared Sub DrivePoint_DEG(ByVal P As vp_Point, ByVal Center As vp_Point, ByVal Deg As Double)
        DrivePoint_RAD(P, Center, Deg * Math.PI / 180)
    End Sub

    Public Shared Sub DrivePoint_DEG(ByRef P As PointF, ByVal Center As PointF, ByVal Deg As Double)
        Dim vp As New vp_Point(P.X, P.Y)
        DrivePoint_RAD(vp, New vp_Point(Center.X, Center.Y), Deg * Math.PI / 180)
        P = New PointF(CSng(vp.X), CSng(vp.Y))
    End Sub

    ''' <summary>
    ''' Reflects P across the axis through Basis at AxisDeg. Example: (3,1) across 45° through the
    ''' origin gives (1,3); across 0° it gives (3,-1).
    ''' </summary>
    Public Shared Sub Mirror(ByVal P As vp_Point, ByVal Basis As vp_Point, ByVal AxisDeg As Double)
        Dim a As Double = 2 * AxisDeg * Math.PI / 180
        Dim dx As Double = P.X - Basis.X
        Dim dy As Double = P.Y - Basis.Y
        P.X = Basis.X + dx * Math.Cos(a) + dy * Math.Sin(a)
        P.Y = Basis.Y + dx * Math.Sin(a) - dy * Math.Cos(a)
    End Sub

    Public Shared Sub Move(ByVal P As vp_Point, ByVal dx As Double, ByVal dy As Double)
        P.X += dx
        P.Y += dy
    End Sub

    Public Shared Function Distance(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Return Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2)
    End Function

    Public Shared Function Distance(ByVal P1 As vp_Point, ByVal P2 As vp_Point) As Double
        Return Distance(P1.X, P1.Y, P2.X, P2.Y)
    End Function

    ''' <summary>
    ''' Crossing of the segments A1-A2 and B1-B2, ends included; Nothing if they do not meet or are
    ''' parallel.
    ''' </summary>
    Public Shared Function CutLines(ByVal A1 As vp_Point, ByVal A2 As vp_Point, ByVal B1 As vp_Point, ByVal B2 As vp_Point) As vp_Point
        Return Cut(A1.X, A1.Y, A2.X, A2.Y, B1.X, B1.Y, B2.X, B2.Y, False)
    End Function

    ''' <summary>
    ''' Here the first pair gives a start point and a direction: the ray from (ax1,ay1) through
    ''' (ax2,ay2) runs on past its second point up to the segment B. Nothing if the ray misses it.
    ''' </summary>
    Public Shared Function CutLines(ByVal ax1 As Double, ByVal ay1 As Double, ByVal ax2 As Double, ByVal ay2 As Double, ByVal bx1 As Double, ByVal by1 As Double, ByVal bx2 As Double, ByVal by2 As Double) As vp_Point
        Return Cut(ax1, ay1, ax2, ay2, bx1, by1, bx2, by2, True)
    End Function

    ''' <summary>
    ''' Solves A1 + t·(A2-A1) = B1 + u·(B2-B1). u must lie in 0..1; t in 0..1, or t ≥ 0 for a ray.
    ''' </summary>
    Private Shared Function Cut(ByVal ax1 As Double, ByVal ay1 As Double, ByVal ax2 As Double, ByVal ay2 As Double, ByVal bx1 As Double, ByVal by1 As Double, ByVal bx2 As Double, ByVal by2 As Double, ByVal Ray As Boolean) As vp_Point
        Const eps As Double = 0.000000001
        Dim rx As Double = ax2 - ax1, ry As Double = ay2 - ay1
        Dim sx As Double = bx2 - bx1, sy As Double = by2 - by1
        Dim den As Double = rx * sy - ry * sx
        If Math.Abs(den) < eps Then Return Nothing
        Dim t As Double = ((bx1 - ax1) * sy - (by1 - ay1) * sx) / den
        Dim u As Double = ((bx1 - ax1) * ry - (by1 - ay1) * rx) / den
        If u < -eps Or u > 1 + eps Or t < -eps Then Return Nothing
        If Not Ray And t > 1 + eps Then Return Nothing
        Return New vp_Point(ax1 + t * rx, ay1 + t * ry)
    End Function
End Class
