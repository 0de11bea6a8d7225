' Holds a filled circle as a centre and a radius, using one scratch point to place points on its
' rim. Move, Drive and Mirror change only the centre; SetMinMax then reports the four axis points
' of the rim to the viewport and sets square bounds.
Option Explicit On
Option Strict On
<Serializable()> Public NotInheritable Class vp_Circle
    Inherits vp_AreaBasis

    Private mMPoint As New vp_Point(0, 0)
    ''' <summary>
    ''' Scratch point overwritten by Draw, DXF and SetMinMax; it carries no state between calls.
    ''' </summary>
    Private mRadiusPoint As New vp_Point(1, 0)
    Private _Radius As Double

    Public ReadOnly Property MPoint() As vp_Point
        Get
            Return mMPoint
        End Get
    End Property

    Public ReadOnly Property Radius() As Double
        Get
            Return _Radius
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        Me.Viewport = _Viewport
    End Sub

    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal r As Double)
        mMPoint.X = X
        mMPoint.Y = Y
        _Radius = r
        SetMinMax()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim myPen As New Pen(Color.FromArgb(CInt(Me.Transparent), Me.LineColor), Me.CurrentLineWith)
        Dim myBrush As New SolidBrush(Color.FromArgb(CInt(Me.Transparent), Me.GetFillColor))
        myPen.DashStyle = Me.LineStyle
        mRadiusPoint.X = mMPoint.X
        ' The point r above the centre is transformed along with the centre; their screen Y
        ' difference gives the drawn radius, and the fill is painted before the outline so the
        ' outline stays visible.
        mRadiusPoint.Y = mMPoint.Y + _Radius
        Me.Viewport.TransformPoint(mMPoint)
        Me.Viewport.TransformPoint(mRadiusPoint)
        Dim myrect As New RectangleF(mMPoint.XDraw - (mMPoint.YDraw - mRadiusPoint.YDraw), mMPoint.YDraw - (mMPoint.YDraw - mRadiusPoint.YDraw), 2 * (mMPoint.YDraw - mRadiusPoint.YDraw), 2 * (mMPoint.YDraw - mRadiusPoint.YDraw))
        objG.FillEllipse(myBrush, myrect)
        objG.DrawEllipse(myPen, myrect)
        myPen.Dispose()
        myBrush.Dispose()
    End Sub

    Public Overrides Sub DXF()
        mRadiusPoint.X = mMPoint.X
        mRadiusPoint.Y = mMPoint.Y + _Radius
        ' The radius written is |r|, taken from the distance between the centre and the point r
        ' above it.
        clsDXF.Obj.DXF_Circle(Me.Viewport.DXFLayer, Me.DXFColor, mMPoint.X, mMPoint.Y, Math.Abs(mRadiusPoint.Y - mMPoint.Y))
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        mMPoint.X += dx
        mMPoint.Y += dy
        SetMinMax()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(mMPoint, DrivePoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(mMPoint, BasisPoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            SetMinMax()
        End If
    End Sub

    Protected Overrides Sub SetBounds()
        ' Bounds are the square of side 2r around the centre, e.g. centre (5, 5) and r 2 give X 3,
        ' Y 3, width and height 4.
        Me._Bounds.X = CType(mMPoint.X - _Radius, Single)
        Me._Bounds.Y = CType(mMPoint.Y - _Radius, Single)
        Me._Bounds.Height = CType(2 * _Radius, Single)
        Me._Bounds.Width = Me._Bounds.Height
    End Sub

    Protected Overrides Sub SetMinMax()
        ' The rim points below, right of, left of and above the centre are reported in turn
        ' through the same scratch point, which ends at (X, Y + r).
        mRadiusPoint.X = mMPoint.X
        mRadiusPoint.Y = mMPoint.Y - _Radius
        Me.Viewport.MinMaxXY(mRadiusPoint)
        mRadiusPoint.X = mMPoint.X + _Radius
        mRadiusPoint.Y = mMPoint.Y
        Me.Viewport.MinMaxXY(mRadiusPoint)
        mRadiusPoint.X = mMPoint.X - _Radius
        mRadiusPoint.Y = mMPoint.Y
        Me.Viewport.MinMaxXY(mRadiusPoint)
        mRadiusPoint.X = mMPoint.X
        mRadiusPoint.Y = mMPoint.Y + _Radius
        Me.Viewport.MinMaxXY(mRadiusPoint)
        SetBounds()
    End Sub
End Class
