' Holds a filled polygon as an ordered list of points plus the last point set or added, which the
' delta and curve methods use as their origin. Points are added absolutely, relative to the last
' point, relative in a matrix's coordinate space, or as a run of points turned about a centre.
' Every change ends in SetMinMax, which reports all points to the viewport and recomputes the
' bounds. Draw outputs nothing for fewer than three points.
Option Explicit On
Option Strict On
<Serializable()> Public Class vp_Polygon
    Inherits vp_AreaBasis

    Private mPoint As ArrayList
    ''' <summary>
    ''' Last point set or appended; Nothing until the first one.
    ''' </summary>
    Private _LastPoint As vp_Point

    Default Public ReadOnly Property Point(ByVal Index As Integer) As vp_Point
        Get
            Return CType(mPoint.Item(Index), vp_Point)
        End Get
    End Property

    Public ReadOnly Property LastPoint() As vp_Point
        Get
            Return _LastPoint
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return mPoint.Count
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        mPoint = New ArrayList
        _LastPoint = Nothing
        mPoint.Clear()
    End Sub

    Public Sub New(ByRef _Viewport As vp_Viewport)
        Me.New()
        Me.Viewport = _Viewport
    End Sub


    ''' <summary>
    ''' Appends n points at (0, 0) without touching LastPoint or the extents, so SetPoint can fill
    ''' them by index.
    ''' </summary>
    Public Sub CreatePoints(ByVal n As Integer)
        Dim cnt As Integer
        For cnt = 1 To n
            mPoint.Add(New vp_Point(0.0, 0.0))
        Next
    End Sub

    Public Sub SetPoint(ByVal Index As Integer, ByVal X As Double, ByVal Y As Double)
        Me.Point(Index).X = X
        Me.Point(Index).Y = Y
        SetMinMax()
        _LastPoint = Me.Point(Index)
    End Sub

    Public Sub SetPointDelta(ByVal Index As Integer, ByVal dx As Double, ByVal dy As Double)
        ' Does nothing while there is no last point; otherwise the indexed point is placed
        ' relative to it and becomes the new last point.
        If (_LastPoint IsNot Nothing) Then
            Me.Point(Index).X = _LastPoint.X + dx
            Me.Point(Index).Y = _LastPoint.Y + dy
            SetMinMax()
            _LastPoint = Me.Point(Index)
        End If
    End Sub

    Public Sub NewPointDelta(ByVal dx As Single, ByVal dy As Single)
        ' The first point uses dx and dy as absolute coordinates.
        If _LastPoint IsNot Nothing Then
            _LastPoint = New vp_Point(_LastPoint.X + dx, _LastPoint.Y + dy)
        Else
            _LastPoint = New vp_Point(dx, dy)
        End If
        mPoint.Add(_LastPoint)
        SetMinMax()
    End Sub

    Public Sub NewPointDelta(ByVal dx As Single, ByVal dy As Single, ByVal TMatrix As System.Drawing.Drawing2D.Matrix)
        If _LastPoint Is Nothing Then _LastPoint = New vp_Point(0.0, 0.0)
        ' The last point is mapped into the matrix's space, offset there, and mapped back with the
        ' inverse, so the step is measured in that space. With a matrix scaling by 2, last point
        ' (1, 1) and dx 2 give (2, 2), then (4, 2), then (2, 1).
        Dim TMatrix_clone As System.Drawing.Drawing2D.Matrix = TMatrix.Clone
        TMatrix_clone.Invert()
        Dim pt As System.Drawing.PointF() = {New System.Drawing.PointF(Convert.ToSingle(_LastPoint.X), Convert.ToSingle(_LastPoint.Y))}
        TMatrix.TransformPoints(pt)

        pt(0).X += dx
        pt(0).Y += dy

        TMatrix_clone.TransformPoints(pt)
        TMatrix_clone.Dispose()

        _LastPoint = New vp_Point(CType(pt(0).X, Double), CType(pt(0).Y, Double))
        mPoint.Add(_LastPoint)
        SetMinMax()
    End Sub

    Public Sub NewPoint(ByVal P As vp_Point)
        mPoint.Add(P)
        _LastPoint = P
        SetMinMax()
    End Sub

    Public Sub NewPoint(ByVal X As Single, ByVal Y As Single)
        _LastPoint = New vp_Point(X, Y)
        mPoint.Add(_LastPoint)
        SetMinMax()
    End Sub

    Public Sub CreateCurve(ByVal x As Double, ByVal y As Double, ByVal Alfa As Double, ByVal nRad As Integer)
        ' Needs a last point. s, the last point offset by (x, y), is the centre and the last point
        ' is the start; nRad points follow, each turned Alfa / nRad further. Alfa 90 and nRad 3
        ' add points at 30, 60 and 90 degrees, and nRad 0 adds none.
        Dim s As vp_Point = Me.LastPoint.Clone
        Dim e As vp_Point = Me.LastPoint.Clone
        Dim P As vp_Point
        Dim n As Integer
        Dim a As Double

        a = Alfa / nRad
        s.X += x
        s.Y += y

        For n = 1 To nRad
            P = e.Clone
            Geo.DrivePoint_DEG(P, s, a * n)
            NewPoint(P)
        Next n
    End Sub

    Public Sub CreateCurve(ByVal x As Double, ByVal y As Double, ByVal Alfa As Double, ByVal nRad As Integer, ByVal TMatrix As System.Drawing.Drawing2D.Matrix)
        Dim s As vp_Point = Me.LastPoint.Clone
        Dim e As vp_Point = Me.LastPoint.Clone
        Dim P As vp_Point
        Dim n As Integer
        Dim a As Double

        a = Alfa / nRad

        Dim TMatrix_clone As System.Drawing.Drawing2D.Matrix = TMatrix.Clone
        TMatrix_clone.Invert()
        ' Centre and start are computed in the matrix's space, where the (x, y) offset is applied,
        ' and each generated point is mapped back with the inverse before it is appended.
        Dim pt As System.Drawing.PointF() = {New System.Drawing.PointF(Convert.ToSingle(s.X), Convert.ToSingle(s.Y)), New System.Drawing.PointF(Convert.ToSingle(e.X), Convert.ToSingle(e.Y))}
        TMatrix.TransformPoints(pt)
        s.X = pt(0).X + x
        s.Y = pt(0).Y + y
        e.X = pt(1).X
        e.Y = pt(1).Y

        For n = 1 To nRad
            P = e.Clone
            Geo.DrivePoint_DEG(P, s, a * n)
            pt(0).X = Convert.ToSingle(P.X)
            pt(0).Y = Convert.ToSingle(P.Y)
            TMatrix_clone.TransformPoints(pt)
            P.X = pt(0).X
            P.Y = pt(0).Y
            NewPoint(P)
        Next n
        TMatrix_clone.Dispose()
    End Sub

    Public Overrides Sub Draw(ByRef objG As System.Drawing.Graphics)
        Dim myPen As New Pen(Color.FromArgb(CInt(Me.Transparent), Me.LineColor), Me.CurrentLineWith)
        Dim myBrush As New SolidBrush(Color.FromArgb(CInt(Me.Transparent), Me.GetFillColor))
        Dim myPointArray(mPoint.Count - 1) As PointF
        Dim cnt As Integer
        ' An upper bound below 2 means fewer than three points, including the empty list; the pen
        ' and brush are still disposed.
        If myPointArray.GetUpperBound(0) < 2 Then
            myPen.Dispose()
            myBrush.Dispose()
            Exit Sub
        End If
        myPen.DashStyle = Me.LineStyle
        For cnt = 0 To myPointArray.GetUpperBound(0)
            Me.Viewport.TransformPoint((Me.Point(cnt)))
            myPointArray(cnt) = New PointF(Point(cnt).XDraw, Point(cnt).YDraw)
        Next
        objG.FillPolygon(myBrush, myPointArray)
        objG.DrawPolygon(myPen, myPointArray)
        myPen.Dispose()
        myBrush.Dispose()
    End Sub

    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        Dim cnt As Integer
        For cnt = 0 To mPoint.Count - 1
            Me.Point(cnt).X += dx
            Me.Point(cnt).Y += dy
        Next
        SetMinMax()
    End Sub

    Public Overrides Sub DXF()
        ' Writes one polyline with a vertex for each point in list order.
        clsDXF.Obj.DXF_Polyline_Start(Me.Viewport.DXFLayer, Me.DXFColor)
        Dim cnt As Integer
        For cnt = 0 To mPoint.Count - 1
            clsDXF.Obj.DXF_Polyline_InsertPunkt(Me.Viewport.DXFLayer, Me.DXFColor, Me.Point(cnt).X, Me.Point(cnt).Y)
        Next
        clsDXF.Obj.DXF_Polyline_Ende(Me.Viewport.DXFLayer)
    End Sub

    Public Overrides Sub FreeObject()
        mPoint.Clear()
        MyBase.FreeObject()
    End Sub

    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        Dim cnt As Integer
        For cnt = 0 To mPoint.Count - 1
            Geo.DrivePoint_DEG(Me.Point(cnt), DrivePoint, Angle)
        Next
        SetMinMax()
    End Sub

    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        Dim cnt As Integer
        For cnt = 0 To mPoint.Count - 1
            Geo.Mirror(Me.Point(cnt), BasisPoint, Angle)
        Next
        SetMinMax()
    End Sub

    Public Overrides Sub Reset()
        If Me.Visible Then
            SetMinMax()
        End If
    End Sub

    Protected Overrides Sub SetBounds()
        ' An empty list leaves the previous bounds in place.
        If mPoint.Count = 0 Then Exit Sub
        Dim Ecken1, Ecken2 As New PointF
        Ecken1.X = CType(Me.Point(0).X, Single)
        Ecken1.Y = CType(Me.Point(0).Y, Single)
        Ecken2.X = CType(Me.Point(0).X, Single)
        Ecken2.Y = CType(Me.Point(0).Y, Single)
        Dim cnt As Integer
        For cnt = 1 To mPoint.Count - 1
            Ecken1.X = Math.Min(Ecken1.X, CType(Me.Point(cnt).X, Single))
            Ecken2.X = Math.Max(Ecken2.X, CType(Me.Point(cnt).X, Single))
            Ecken1.Y = Math.Min(Ecken1.Y, CType(Me.Point(cnt).Y, Single))
            Ecken2.Y = Math.Max(Ecken2.Y, CType(Me.Point(cnt).Y, Single))
        Next
        Me._Bounds.X = Ecken1.X
        Me._Bounds.Y = Ecken1.Y
        Me._Bounds.Width = Ecken2.X - Ecken1.X
        Me._Bounds.Height = Ecken2.Y - Ecken1.Y
    End Sub

    Protected Overrides Sub SetMinMax()
        Dim cnt As Integer
        ' Runs over all points, so each single-point edit re-reports the whole polygon.
        For cnt = 0 To mPoint.Count - 1
            Me.Viewport.MinMaxXY(Me.Point(cnt))
        Next
        SetBounds()
    End Sub

    Public Overrides Sub Clear()
        ' Only the list is emptied; LastPoint keeps its value, so a later delta call still starts
        ' from it.
        Me.mPoint.Clear()
    End Sub
End Class
