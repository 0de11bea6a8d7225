' Holds an axis-aligned filled rectangle as two opposite corners. Draw and SetBounds normalise the
' corners with Min, Max and Abs, so either diagonal works, and DXF writes the four corners as a
' polyline. Move, Drive and Mirror transform just the two corners before SetMinMax reports them
' and refreshes the bounds.
Option Explicit On
Option Strict On
<Serializable()> Public NotInheritable Class vp_Rectangle
    Inherits vp_AreaBasis

    Private mStartPoint As New vp_Point(0, 0)
    Private mEndPoint As New vp_Point(0, 0)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        Me.Viewport = _Viewport
    End Sub

    Public Sub SetValue(ByVal AX As Double, ByVal AY As Double, ByVal EX As Double, ByVal EY As Double)
        ' Turns the end corner into a width and height, e.g. (1, 1) to (5, 4) gives cx 4 and cy 3.
        SetValueC(AX, AY, EX - AX, EY - AY)
    End Sub

    Public Sub SetValueC(ByVal AX As Double, ByVal AY As Double, ByVal cx As Double, ByVal cy As Double)
        ' For AX 0, AY 0, cx 4 and cy 3, the start is (0, 3) and the end (4, 0); later code does
        ' not depend on which diagonal is stored.
        mStartPoint.X = AX
        mStartPoint.Y = AY + cy
        mEndPoint.X = AX + cx
        mEndPoint.Y = AY
        SetMinMax()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim myPen As New Pen(Color.FromArgb(CInt(Me.Transparent), Me.LineColor), Me.CurrentLineWith)
        Dim myBrush As New SolidBrush(Color.FromArgb(CInt(Me.Transparent), Me.GetFillColor))
        myPen.DashStyle = Me.LineStyle
        Me.Viewport.TransformPoint(mStartPoint)
        Me.Viewport.TransformPoint(mEndPoint)
        Dim myRectangle As New RectangleF
        ' Screen size and top-left corner come from Abs and Min, so the rectangle draws the same
        ' whichever corner is which; the fill precedes the outline.
        myRectangle.Width = Math.Abs(mEndPoint.XDraw - mStartPoint.XDraw)
        myRectangle.Height = Math.Abs(mEndPoint.YDraw - mStartPoint.YDraw)
        myRectangle.X = Math.Min(mStartPoint.XDraw, mEndPoint.XDraw)
        myRectangle.Y = Math.Min(mStartPoint.YDraw, mEndPoint.YDraw)
        objG.FillRectangle(myBrush, myRectangle)
        objG.DrawRectangle(myPen, myRectangle.X, myRectangle.Y, myRectangle.Width, myRectangle.Height)
        myPen.Dispose()
        myBrush.Dispose()
    End Sub

    Public Overrides Sub DXF()
        clsDXF.Obj.DXF_Polyline_Start(Me.Viewport.DXFLayer, Me.DXFColor)
        ' Corners are visited as start, (end X, start Y), end, (start X, end Y), going round the
        ' rectangle.
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, mStartPoint.X, mStartPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, mEndPoint.X, mStartPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, mEndPoint.X, mEndPoint.Y)
        clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, mStartPoint.X, mEndPoint.Y)
        clsDXF.Obj.DXF_Polyline_Ende(Me.Viewport.DXFLayer)
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        mStartPoint.X += dx
        mStartPoint.Y += dy
        mEndPoint.X += dx
        mEndPoint.Y += dy
        SetMinMax()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        ' Only the two stored corners are turned, and Draw and DXF rebuild an axis-aligned
        ' rectangle from them.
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
        Me._Bounds.Width = CType(Math.Max(mStartPoint.X, mEndPoint.X), Single) - Me._Bounds.X
        Me._Bounds.Height = CType(Math.Max(mStartPoint.Y, mEndPoint.Y), Single) - Me._Bounds.Y
    End Sub

    Protected Overrides Sub SetMinMax()
        Me.Viewport.MinMaxXY(mStartPoint)
        Me.Viewport.MinMaxXY(mEndPoint)
        SetBounds()
    End Sub
End Class
