' Holds a circular arc as a centre, a radius, the two angles in degrees, and three points on the
' arc at the start, middle and end angle. SetValue derives those points from the angles. Move,
' Drive and Mirror then transform only the centre and the three points, and Draw and DXF read the
' angles back from the points with Atan2. After each change, SetMinMax reports the arc points and
' any crossed axis extremes to the viewport and then refreshes the bounds.
Option Explicit On
Option Strict On
<Serializable()> Public NotInheritable Class vp_Arc
    Inherits vp_LineBase

    Private mMPoint As New vp_Point(0, 0)
    Private mRadiusPoint As New vp_Point(1, 0)
    ''' <summary>
    ''' Points on the arc; these, not the stored angles, decide what Draw and DXF output.
    ''' </summary>
    Private mStartAnglePoint As New vp_Point(1, 0)
    Private mMidAnglePoint As New vp_Point(1, 1)
    Private mEndAnglePoint As New vp_Point(0, 1)
    ''' <summary>
    ''' _StartAngle and _EndAngle are written only by SetValue and read only by SetMinMax.
    ''' </summary>
    Private _Radius, _StartAngle, _EndAngle As Double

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

    Public Sub SetValue(ByVal X As Double, ByVal Y As Double, ByVal r As Double, ByVal StartAngle As Double, ByVal EndAngle As Double)
        mMPoint.X = X
        mMPoint.Y = Y
        _Radius = r
        _StartAngle = StartAngle
        _EndAngle = EndAngle
        ' Each arc point starts at (X + r, Y), the zero-degree position, and is driven about the
        ' centre by its angle; the middle point takes the mean of the two angles, so 30 and 90
        ' give 60.
        mStartAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(mStartAnglePoint, mMPoint, StartAngle)
        mMidAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(mMidAnglePoint, mMPoint, (StartAngle + EndAngle) / 2)
        mEndAnglePoint = New vp_Point(X + r, Y)
        Geo.DrivePoint_DEG(mEndAnglePoint, mMPoint, EndAngle)
        SetMinMax()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim myPen As New Pen(Color.FromArgb(CInt(Me.Transparent), Me.LineColor), Me.CurrentLineWith)
        myPen.DashStyle = Me.LineStyle
        mRadiusPoint.X = mMPoint.X
        mRadiusPoint.Y = mMPoint.Y + _Radius
        ' Angles are negated for DrawArc, which counts clockwise, and brought into (-360, 0]; if
        ' the end then lies above the start, the start gains 360, so the sweep End - Start is
        ' never positive. Example: points at 90 and 0 give -90 and 0, the start becomes 270 and
        ' the sweep -270.
        Dim StartAngle As Double = -CType(Math.Atan2(mStartAnglePoint.Y - MPoint.Y, mStartAnglePoint.X - MPoint.X) * 180 / Math.PI, Single)
        Dim EndAngle As Double = -CType(Math.Atan2(mEndAnglePoint.Y - MPoint.Y, mEndAnglePoint.X - MPoint.X) * 180 / Math.PI, Single)
        If StartAngle > 0 Then StartAngle -= 360
        If EndAngle > 0 Then EndAngle -= 360
        If EndAngle > StartAngle Then StartAngle += 360
        Me.Viewport.TransformPoint(mMPoint)
        Me.Viewport.TransformPoint(mRadiusPoint)
        ' The centre and the point r above it are transformed in place; their screen Y difference
        ' is used as the radius in drawing units for a square centred on the centre.
        Dim myrect As New RectangleF(Me.mMPoint.XDraw - (mMPoint.YDraw - mRadiusPoint.YDraw), Me.mMPoint.YDraw - (mMPoint.YDraw - mRadiusPoint.YDraw), 2 * (mMPoint.YDraw - mRadiusPoint.YDraw), 2 * (mMPoint.YDraw - mRadiusPoint.YDraw))
        objG.DrawArc(myPen, myrect, CType(StartAngle, Single), CType(EndAngle - StartAngle, Single))
        myPen.Dispose()
    End Sub

    Public Overrides Sub DXF()
        ' Atan2 angles are moved into [0, 360), and when the end is below the start the start
        ' drops by 360, so 270 to 45 is written as -90 to 45.
        Dim StartAngle As Single = CType(Math.Atan2(mStartAnglePoint.Y - MPoint.Y, mStartAnglePoint.X - MPoint.X) * 180 / Math.PI, Single)
        Dim EndAngle As Single = CType(Math.Atan2(mEndAnglePoint.Y - MPoint.Y, mEndAnglePoint.X - MPoint.X) * 180 / Math.PI, Single)
        If StartAngle < 0 Then StartAngle += 360
        If EndAngle < 0 Then EndAngle += 360
        If EndAngle < StartAngle Then StartAngle -= 360
        clsDXF.Obj.DXFARC(Me.Viewport.DXFLayer, Me.DXFColor, Me.mMPoint.X, Me.mMPoint.Y, Me._Radius, StartAngle, EndAngle)
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        mMPoint.X += dx
        mMPoint.Y += dy
        mStartAnglePoint.X += dx
        mStartAnglePoint.Y += dy
        mMidAnglePoint.X += dx
        mMidAnglePoint.Y += dy
        mEndAnglePoint.X += dx
        mEndAnglePoint.Y += dy
        SetMinMax()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(mMPoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(mStartAnglePoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(mMidAnglePoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(mEndAnglePoint, DrivePoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(mMPoint, BasisPoint, Angle)
        Geo.Mirror(mStartAnglePoint, BasisPoint, Angle)
        Geo.Mirror(mMidAnglePoint, BasisPoint, Angle)
        Geo.Mirror(mEndAnglePoint, BasisPoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        ' Only visible shapes report their extents again.
        If Me.Visible Then
            SetMinMax()
        End If
    End Sub

    Protected Overrides Sub SetBounds()
        ' Bounds cover only the three arc points, not the axis extremes that SetMinMax adds, and
        ' are stored as Single.
        Dim xmin, xmax, ymin, ymax As Double
        xmin = mStartAnglePoint.X
        xmax = mStartAnglePoint.X
        ymin = mStartAnglePoint.Y
        ymax = mStartAnglePoint.Y
        xmin = Math.Min(xmin, mMidAnglePoint.X)
        xmax = Math.Max(xmax, mMidAnglePoint.X)
        ymin = Math.Min(ymin, mMidAnglePoint.Y)
        ymax = Math.Max(ymax, mMidAnglePoint.Y)
        xmin = Math.Min(xmin, mEndAnglePoint.X)
        xmax = Math.Max(xmax, mEndAnglePoint.X)
        ymin = Math.Min(ymin, mEndAnglePoint.Y)
        ymax = Math.Max(ymax, mEndAnglePoint.Y)
        Me._Bounds.X = CType(xmin, Single)
        Me._Bounds.Y = CType(ymin, Single)
        Me._Bounds.Height = CType(ymax - ymin, Single)
        Me._Bounds.Width = CType(xmax - xmin, Single)
    End Sub

    Protected Overrides Sub SetMinMax()
        Me.Viewport.MinMaxXY(mStartAnglePoint)
        Me.Viewport.MinMaxXY(mMidAnglePoint)
        Me.Viewport.MinMaxXY(mEndAnglePoint)
        Dim MinMaxPoint As New vp_Point(0, 0)
        ' Each test adds the circle point on one axis (0, 90, 180 or 270 degrees) when the stored
        ' range reaches past it, e.g. 45 to 135 adds (X, Y + r); one scratch point is reused for
        ' all four tests.
        If _StartAngle <= 0 And _EndAngle > 0 Then
            MinMaxPoint.X = mMPoint.X + _Radius
            MinMaxPoint.Y = mMPoint.Y
            Me.Viewport.MinMaxXY(MinMaxPoint)
        End If
        If _StartAngle <= 90 And _EndAngle > 90 Then
            MinMaxPoint.X = mMPoint.X
            MinMaxPoint.Y = mMPoint.Y + _Radius
            Me.Viewport.MinMaxXY(MinMaxPoint)
        End If
        If _StartAngle <= 180 And _EndAngle > 180 Then
            MinMaxPoint.X = mMPoint.X - _Radius
            MinMaxPoint.Y = mMPoint.Y
            Me.Viewport.MinMaxXY(MinMaxPoint)
        End If
        If _StartAngle <= 270 And _EndAngle > 270 Then
            MinMaxPoint.X = mMPoint.X
            MinMaxPoint.Y = mMPoint.Y - _Radius
            Me.Viewport.MinMaxXY(MinMaxPoint)
        End If
        SetBounds()
    End Sub
End Class
