' Holds a straight segment between a start and an end point. Move, Drive and Mirror transform both
' points; SetMinMax then reports them to the viewport and refreshes the bounds. IsMouseOver tests
' the pointer against the screen coordinates that the last Draw stored in the points.
Option Explicit On
Option Strict On
<Serializable()> Public NotInheritable Class vp_Line
    Inherits vp_LineBase

    Private mStartPoint As New vp_Point(0, 0)
    Private mEndPoint As New vp_Point(0, 0)
    ''' <summary>
    ''' Largest distance in drawing units from the segment at which IsMouseOver still reports a hit.
    ''' </summary>
    Private maxAbstLine As Double = 3

    Public ReadOnly Property StartPoint() As vp_Point
        Get
            Return mStartPoint
        End Get
    End Property

    Public ReadOnly Property EndPoint() As vp_Point
        Get
            Return mEndPoint
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        Me.Viewport = _Viewport
    End Sub

    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        mStartPoint.X = AX
        mStartPoint.Y = AY
        mEndPoint.X = EX
        mEndPoint.Y = EY
        SetMinMax()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim myPen As New Pen(Color.FromArgb(CInt(Me.Transparent), Me.LineColor), Me.CurrentLineWith)
        myPen.DashStyle = Me.LineStyle
        ' TransformPoint fills XDraw and YDraw on the points, which IsMouseOver reads later.
        Me.Viewport.TransformPoint(mStartPoint)
        Me.Viewport.TransformPoint(mEndPoint)
        objG.DrawLine(myPen, mStartPoint.XDraw, mStartPoint.YDraw, mEndPoint.XDraw, mEndPoint.YDraw)
        myPen.Dispose()
    End Sub

    Public Overrides Sub DXF()
        clsDXF.Obj.DXF_Line(Me.Viewport.DXFLayer, Me.DXFColor, mStartPoint.X, mStartPoint.Y, mEndPoint.X, mEndPoint.Y)
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        mStartPoint.X += dx
        mStartPoint.Y += dy
        mEndPoint.X += dx
        mEndPoint.Y += dy
        SetMinMax()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Geo.DrivePoint_DEG(mStartPoint, DrivePoint, Angle)
        Geo.DrivePoint_DEG(mEndPoint, DrivePoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Geo.Mirror(mStartPoint, BasisPoint, Angle)
        Geo.Mirror(mEndPoint, BasisPoint, Angle)
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            SetMinMax()
        End If
    End Sub

    Protected Overrides Sub SetBounds()
        Me._Bounds.X = CType(Math.Min(mStartPoint.X, mEndPoint.X), Single)
        Me._Bounds.Y = CType(Math.Min(mStartPoint.Y, mEndPoint.Y), Single)
        ' Width and height are taken after the Single conversion of X and Y, so the bounds stay
        ' non-negative for either point order.
        Me._Bounds.Width = CType(Math.Max(mStartPoint.X, mEndPoint.X), Single) - Me._Bounds.X
        Me._Bounds.Height = CType(Math.Max(mStartPoint.Y, mEndPoint.Y), Single) - Me._Bounds.Y
    End Sub

    Protected Overrides Sub SetMinMax()
        Me.Viewport.MinMaxXY(mStartPoint)
        Me.Viewport.MinMaxXY(mEndPoint)
        SetBounds()
    End Sub

    Public Overrides Function IsMouseOver(ByRef e As System.Windows.Forms.MouseEventArgs) As Boolean
        ' Uses the three side lengths of the triangle start-end-mouse: projLength is the distance
        ' from the start to the foot of the perpendicular by the cosine rule, and the
        ' perpendicular follows by Pythagoras. Example: start (0, 0), end (10, 0) and mouse (4, 2)
        ' give projLength 4 and distance 2, which is a hit.
        Dim abstLine As Double = Geo.Distance(mStartPoint.XDraw, mStartPoint.YDraw, mEndPoint.XDraw, mEndPoint.YDraw)
        Dim abstLine1 As Double = Geo.Distance(mStartPoint.XDraw, mStartPoint.YDraw, e.X, e.Y)
        Dim abstLine2 As Double = Geo.Distance(mEndPoint.XDraw, mEndPoint.YDraw, e.X, e.Y)
        ' A zero-length segment is never hit, which also keeps the division below from dividing by
        ' zero.
        If abstLine = 0 Then Return False
        Dim projLength As Double = (abstLine1 ^ 2 - abstLine2 ^ 2 + abstLine ^ 2) / (2 * abstLine)
        ' Nicht im Liniensegment
        If projLength < 0 Or projLength > abstLine Then Return False
        Dim perpDistance As Double = Math.Sqrt(abstLine1 ^ 2 - projLength ^ 2)
        If perpDistance < Me.maxAbstLine Then Return True
        Return False
    End Function
End Class
