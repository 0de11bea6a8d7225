' Builds plan-view drawings of a column base from ViewGraphic primitives: a column outline with
' optional offset edge lines and labelled dimensions, and a corner shoe plate with stiffener
' plates and a seat pad. RGraphicPLAN_Geo turns the load case's column points into a circle or
' polygon and caches its bounding box. The derived GeoPLUS reads that box to place edge lines and
' dimension chains. RGraphicPLAN_Create_OneShoe reads a shared ShoesGeoData instance and assembles
' an RGraphicPLAN_OneShoe, whose overrides keep its insert points moving with its drawn parts.
' Graphic_Geom and Graphic_Shoes each own a picture and viewport bound to a PictureBox or bitmap,
' and each Init clears the picture, adds one drawing and zooms to fit.
Imports ViewGraphic

Public Class RGraphicPLAN_Geo
    Inherits ViewGraphic.vp_PartPicture
    ''' <summary>
    ''' Lower-left and upper-right corners of the column's bounding box, filled at the end of
    ''' SetValue; derived classes read them to anchor dimensions, so they only hold meaningful
    ''' values after SetValue has run.
    ''' </summary>
    Protected _ColumMin As New ViewGraphic.vp_Point, _ColumMax As New ViewGraphic.vp_Point
    Protected _Column As ViewGraphic.vp_AreaBasis
    ''' <summary>
    ''' Shared fill colour, also used for the shoe drawing's circle; changing it affects every
    ''' column and shoe circle drawn afterwards.
    ''' </summary>
    Public Shared ColumnColor As System.Drawing.Color = System.Drawing.Color.WhiteSmoke
    ''' <summary>
    ''' Adds the column shape to this picture and records its bounds. Exactly 16 column points are
    ''' drawn as a circle centred on the origin, with the first point's distance from the origin as
    ''' radius; any other count draws the points in order as a polygon. A second call adds a further
    ''' shape and overwrites _Column and the cached corners.
    ''' </summary>
    Public Overridable Sub SetValue(ByVal Caption As String, ByVal LC As LoadCase_Geometry)

        If LC.ColumnPoint.Count = 16 Then
            _Column = New vp_Circle
        Else
            _Column = New vp_Polygon
        End If
        Me.Add(_Column)
        _Column.SetLineWidth(2, 0.5)
        _Column.FillColor = ColumnColor
        Dim Value As Double
        If TypeOf _Column Is vp_Polygon Then
            For i As Integer = 0 To LC.ColumnPoint.Count - 1
                DirectCast(_Column, vp_Polygon).NewPoint(LC.ColumnPoint(i).X, LC.ColumnPoint(i).Y)
            Next
        Else
            ' Example: a first point of (300, 400) gives radius 500 around (0, 0); the other 15
            ' points are not used.
            DirectCast(_Column, vp_Circle).SetValue(0.0, 0.0, Math.Sqrt((LC.ColumnPoint(0).X ^ 2) + (LC.ColumnPoint(0).Y ^ 2)))
        End If

        ' Bounds is read only after the geometry is set, so these corners describe the finished
        ' shape.
        _ColumMin.X = _Column.Bounds.X
        _ColumMin.Y = _Column.Bounds.Y
        _ColumMax.X = _Column.Bounds.X + _Column.Bounds.Width
        _ColumMax.Y = _Column.Bounds.Y + _Column.Bounds.Height
    End Sub

End Class
''' <summary>
''' Extends the column plan with thick edge lines offset from the column bounds on any of four
''' sides, plus chains of labelled dimension lines along the bottom and the right.
''' </summary>
Public Class RGraphicPLAN_GeoPLUS
    Inherits RGraphicPLAN_Geo
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Draws one line per side whose flag (l_ja, r_ja, o_ja, u_ja) equals 1, offset from the column
    ''' bounds by the matching Fu_ value times 1000. Each line spans its column side and reaches
    ''' past both ends. It extends by the neighbouring side's offset when that side is flagged,
    ''' otherwise by half the column's size, so flagged lines meet at corners.
    ''' </summary>
    Public Overloads Sub SetValue(ByVal Caption As String, ByVal Calculation As HCC.CalHCC)
        Dim DimLine As vp_Dimensional_Line
        Dim MinLine As vp_Line = Nothing      'x=0
        Dim MaxLine As vp_Line = Nothing        'x=max
        Dim MinYLine As vp_Line = Nothing
        Dim MaxYLine As vp_Line = Nothing
        Dim hDimY As Double, vDimX As Double
        ' Must run first: every line below is placed from _Column.Bounds and _ColumMin/_ColumMax,
        ' which this call sets.
        MyBase.SetValue(Caption, Calculation.SelectedBolt.END_CONDITION.Geometry_LoadCase)
        With Calculation
            ' When all four flags are zero no edge lines are made, and the dimension code below
            ' falls back to the column's own edges.
            If .l_ja + .r_ja + .o_ja + .u_ja > 0 Then
                If .l_ja = 1 Then '左下有蹬脚
                    MinLine = New vp_Line
                    Me.Add(MinLine)
                    MinLine.SetLineWidth(3, 0.75)
                    ' Worked case: bounds X=-200, Y=-200, width and height 400, Fu_l=0.1 give
                    ' x=-300 from y=-200 to 200. With o_ja and u_ja unset, each end then grows by
                    ' 200, so the line runs from -400 to 400.
                    MinLine.SetValue(_Column.Bounds.X - .Fu_l * 1000, _Column.Bounds.Y, _Column.Bounds.X - .Fu_l * 1000, _Column.Bounds.Y + _Column.Bounds.Height)
                    If .o_ja = 1 Then
                        MinLine.EndPoint.Y += .Fu_o * 1000
                    Else
                        MinLine.EndPoint.Y += _Column.Bounds.Height / 2
                    End If
                    If .u_ja = 1 Then
                        MinLine.StartPoint.Y -= .Fu_u * 1000
                    Else
                        MinLine.StartPoint.Y -= _Column.Bounds.Height / 2
                    End If
                End If
                If .r_ja = 1 Then
                    MaxLine = New vp_Line
                    Me.Add(MaxLine)
                    MaxLine.SetLineWidth(3, 0.75)
                    MaxLine.SetValue(_Column.Bounds.X + _Column.Bounds.Width + .Fu_r * 1000, _Column.Bounds.Y, _Column.Bounds.X + _Column.Bounds.Width + .Fu_r * 1000, _Column.Bounds.Y + _Column.Bounds.Height)
                    If .o_ja = 1 Then
                        MaxLine.EndPoint.Y += .Fu_o * 1000
                    Else
                        MaxLine.EndPoint.Y += _Column.Bounds.Height / 2
                    End If
                    If .u_ja = 1 Then
                        MaxLine.StartPoint.Y -= .Fu_u * 1000
                    Else
                        MaxLine.StartPoint.Y -= _Column.Bounds.Height / 2
                    End If
                End If
                If .o_ja = 1 Then
                    MaxYLine = New vp_Line
                    Me.Add(MaxYLine)
                    MaxYLine.SetLineWidth(3, 0.75)
                    ' Horizontal lines follow the same rule with the left and right offsets, so a
                    ' top line and a left line share the corner (X - Fu_l*1000, maxY + Fu_o*1000).
                    MaxYLine.SetValue(_Column.Bounds.X, _Column.Bounds.Y + _Column.Bounds.Height + .Fu_o * 1000, _Column.Bounds.X + _Column.Bounds.Width, _Column.Bounds.Y + _Column.Bounds.Height + .Fu_o * 1000)
                    If .l_ja = 1 Then
                        MaxYLine.StartPoint.X -= .Fu_l * 1000
                    Else
                        MaxYLine.StartPoint.X -= _Column.Bounds.Width / 2
                    End If
                    If .r_ja = 1 Then
                        MaxYLine.EndPoint.X += .Fu_r * 1000
                    Else
                        MaxYLine.EndPoint.X += _Column.Bounds.Width / 2
                    End If
                End If
                If .u_ja = 1 Then
                    MinYLine = New vp_Line
                    Me.Add(MinYLine)
                    MinYLine.SetLineWidth(3, 0.75)
                    MinYLine.SetValue(_Column.Bounds.X, _Column.Bounds.Y - .Fu_u * 1000, _Column.Bounds.X + _Column.Bounds.Width, _Column.Bounds.Y - .Fu_u * 1000)
                    If .l_ja = 1 Then
                        MinYLine.StartPoint.X -= .Fu_l * 1000
                    Else
                        MinYLine.StartPoint.X -= _Column.Bounds.Width / 2
                    End If
                    If .r_ja = 1 Then
                        MinYLine.EndPoint.X += .Fu_r * 1000
                    Else
                        MinYLine.EndPoint.X += _Column.Bounds.Width / 2
                    End If
                End If
            End If
            ' hDimY is the bottom end of the left line, else of the right line, else the bottom
            ' line's y, else the column's bottom edge; a1, a and a2 all use it so they form one
            ' chain.
            hDimY = _ColumMin.Y
            If Not MinLine Is Nothing Then
                hDimY = MinLine.StartPoint.Y
                DimLine = New vp_Dimensional_Line(Me.Viewport)
                Me.Add(DimLine)
                ' a1 spans the left offset, from the left line's x to the column's left edge.
                DimLine.SetValue(_ColumMin.X - .Fu_l * 1000, hDimY, _ColumMin.X, hDimY, "a1")
            Else
                If Not MaxLine Is Nothing Then
                    hDimY = MaxLine.StartPoint.Y
                ElseIf Not MinYLine Is Nothing Then
                    hDimY = MinYLine.StartPoint.Y
                End If
            End If
            DimLine = New vp_Dimensional_Line(Me.Viewport)
            Me.Add(DimLine)
            DimLine.SetValue(_ColumMin.X, hDimY, _ColumMax.X, hDimY, "a")
            If Not MaxLine Is Nothing Then
                DimLine = New vp_Dimensional_Line(Me.Viewport)
                Me.Add(DimLine)
                DimLine.SetValue(_ColumMax.X, hDimY, _ColumMax.X + .Fu_r * 1000, hDimY, "a2")
            End If

            ' vDimX is the x of the vertical dimension column. It prefers the bottom line's right end,
            ' then the top line's right end, then the right line, and falls back to the column's
            ' right edge.
            vDimX = _ColumMax.X
            If Not MinYLine Is Nothing Then
                vDimX = MinYLine.EndPoint.X
                DimLine = New vp_Dimensional_Line(Me.Viewport)
                Me.Add(DimLine)
                ' a4 spans the bottom offset, from the bottom line up to the column's bottom edge,
                ' on the same x as b and a3.
                DimLine.SetValue(vDimX, _ColumMin.Y - .Fu_u * 1000, vDimX, _ColumMin.Y, "a4")
            Else
                If Not MaxYLine Is Nothing Then
                    vDimX = MaxYLine.EndPoint.X
                ElseIf Not MaxLine Is Nothing Then
                    vDimX = MaxLine.StartPoint.X
                End If
            End If
            DimLine = New vp_Dimensional_Line(Me.Viewport)
            Me.Add(DimLine)
            ' b is the column height and is always drawn; a3 above it covers the top offset only
            ' when a top line exists.
            DimLine.SetValue(vDimX, _ColumMin.Y, vDimX, _ColumMax.Y, "b")

            If Not MaxYLine Is Nothing Then
                DimLine = New vp_Dimensional_Line(Me.Viewport)
                Me.Add(DimLine)
                DimLine.SetValue(vDimX, _ColumMax.Y, vDimX, _ColumMax.Y + .Fu_o * 1000, "a3")
            End If
        End With

    End Sub

End Class
''' <summary>
''' Builds one corner shoe from the shared ShoesGeoData; the figure is laid out symmetric about the
''' 45° line through the origin, and several parts are drawn once and mirrored across it.
''' </summary>
Public Class RGraphicPLAN_Create_OneShoe
    Private _ViewPort As ViewGraphic.vp_Viewport
    ''' <summary>
    ''' Shared instance; Create re-initialises it from the caption, so its values reflect the latest
    ''' Create call.
    ''' </summary>
    Private GeoData As ShoesGeoData = ShoesGeoData.Obj


    Public Sub New(ByVal ViewPort As vp_Viewport)
        _ViewPort = ViewPort
    End Sub
    ''' <summary>
    ''' Returns a new shoe holding the outline, optional inner lines offset by f, a filled circle on
    ''' the diagonal, a stiffener plate and its mirror, and a seat pad, all on this builder's
    ''' viewport.
    ''' </summary>
    Public Function Create(ByVal Caption As String) As RGraphicPLAN_OneShoe
        Create = New RGraphicPLAN_OneShoe
        Create.Viewport = _ViewPort
        GeoData.Init(Caption)
        Dim Polygon As vp_Polygon
        Polygon = New vp_Polygon
        Create.Add(Polygon)

        Create.InsertPoint(1).X = GeoData.x(1) / 2
        Create.InsertPoint(1).Y = Create.InsertPoint(1).X
        ' Outline points are symmetric about y = x: point 0 pairs with 5, 1 with 4, and 2 with 3.
        ' Example x1=100, x2=200, x3=150, x4=50 gives (100,0), (300,0), (450,50), (50,450),
        ' (0,300), (0,100).
        Polygon.NewPoint(GeoData.x(1), 0)
        Polygon.NewPoint(GeoData.x(1) + GeoData.x(2), 0)
        Polygon.NewPoint(GeoData.x(1) + GeoData.x(2) + GeoData.x(3), GeoData.x(4))
        Polygon.NewPoint(GeoData.x(4), GeoData.x(1) + GeoData.x(2) + GeoData.x(3))
        Polygon.NewPoint(0, GeoData.x(1) + GeoData.x(2))
        Polygon.NewPoint(0, GeoData.x(1))
        ' lengthBasis is the length of the cut edge between points 0 and 5, x(1)·√2; about 141.4
        ' for x1=100.
        Create.lengthBasis = Geo.Distance(Polygon.Point(0), Polygon.Point(5))
        ' Angle of the slanted edge from point 1 to point 2, which rises x(4) over a run of x(3);
        ' about 18.4° in the example.
        Dim Radian As Double = Math.Atan2(GeoData.x(4), GeoData.x(3))
        If GeoData.f > 0.01 Then
            Dim X As Double
            ' Moving the start left by f/sin(angle) gives a parallel line at perpendicular
            ' distance f inside the slanted edge. With f=10 and the 18.4° edge the shift is about
            ' 31.6, so X≈268.4.
            X = Polygon.Point(1).X - GeoData.f / Math.Sin(Radian)
            Dim Line As vp_Line
            Line = New vp_Line
            Create.Add(Line)
            Dim Point As vp_Point
            ' Intersects that parallel line, defined by a second point 100 units along its
            ' direction, with the edge from point 2 to point 3; the line only gets coordinates
            ' when an intersection is returned.
            Point = Geo.CutLines(X, 0, X + 100 * Math.Cos(Radian), 100 * Math.Sin(Radian), Polygon.Point(2).X, Polygon.Point(2).Y, Polygon.Point(3).X, Polygon.Point(3).Y)
            If Not Point Is Nothing Then
                Line.SetValue(X, 0, Point.X, Point.Y)
            End If
            ' The clone is mirrored about the 45° line through the origin to give the matching
            ' line on the other edge.
            Line = Line.Clone
            Create.Add(Line)
            Line.Mirror(New vp_Point, 45)
        End If
        Dim Circle As vp_Circle
        Circle = New vp_Circle
        Create.Add(Circle)
        Circle.SetValue(GeoData.xd, GeoData.xd, GeoData.d / 2)
        Circle.FillColor = RGraphicPLAN_Geo.ColumnColor
        Dim PartPicture As vp_PartPicture
        ' Stiffener plate group, built in local coordinates with a corner at the origin, then
        ' moved and driven as one unit.
        PartPicture = New vp_PartPicture
        Create.Add(PartPicture)

        Dim Outline As vp_Polygon = Polygon
        Polygon = New vp_Polygon
        PartPicture.Add(Polygon)
        Polygon.NewPoint(0, 0)
        Polygon.NewPoint(GeoData.SL, 0)
        Polygon.NewPoint(GeoData.SL, GeoData.SB)
        Polygon.NewPoint(0, GeoData.SB)

        Dim SLine As vp_Line

        SLine = New vp_Line
        PartPicture.Add(SLine)
        SLine.SetValue(GeoData.s(2), 0, GeoData.s(2), GeoData.SB)

        SLine = New vp_Line
        PartPicture.Add(SLine)
        SLine.SetValue(GeoData.s(2) + GeoData.s(3), 0, GeoData.s(2) + GeoData.s(3), GeoData.SB)
        If GeoData.s(4) > 0.01 Then
            SLine = New vp_Line
            PartPicture.Add(SLine)
            SLine.SetValue(GeoData.s(2) + GeoData.s(3) + GeoData.s(4), 0, GeoData.s(2) + GeoData.s(3) + GeoData.s(4), GeoData.SB)
        End If
        Dim ScaleCircle As vp_Circle
        ScaleCircle = New vp_Circle
        PartPicture.Add(ScaleCircle)
        ' The Sds-diameter circle is centred across the width at SB/2, in the middle of the s(4)
        ' bay when that bay exists, otherwise starting at the last cross line.
        If GeoData.s(4) > 0.01 Then
            ScaleCircle.SetValue(GeoData.s(2) + GeoData.s(3) + GeoData.s(4) / 2, GeoData.SB / 2, GeoData.Sds / 2)
        Else
            ScaleCircle.SetValue(GeoData.s(2) + GeoData.s(3) + GeoData.Sds / 2, GeoData.SB / 2, GeoData.Sds / 2)
        End If


        ' Polygon now refers to the plate rectangle built above, so this offset and the Drive
        ' pivot below come from the shoe outline's points, kept in Outline.
        PartPicture.Move(Outline.Point(1).X + GeoData.s(1), 0)
        ' Without inner lines (f below 0.01), the plate is shifted from y 0..SB to y -SB..0, the
        ' other side of the base edge.
        If GeoData.f < 0.01 Then
            PartPicture.Move(0, -GeoData.SB)
        End If
        ' Drive is given outline point 1 as its pivot and the slanted edge's angle converted from
        ' radians to degrees; the clone below is mirrored across the diagonal for the opposite
        ' edge.
        PartPicture.Drive(Outline.Point(1), Radian / Math.PI * 180)


        PartPicture = PartPicture.Clone
        Create.Add(PartPicture)
        PartPicture.Mirror(New vp_Point, 45)

        '座垫


        PartPicture = New vp_PartPicture
        ' Seat pad: two lines dsR apart, closed by a circle of diameter dsR centred at lds -
        ' dsR/2, so the pad reaches x = lds before it is driven and moved.
        Create.Add(PartPicture)
        Dim lLine As vp_Line
        lLine = New vp_Line
        PartPicture.Add(lLine)
        lLine.SetValue(0, -GeoData.dsR / 2, GeoData.lds - GeoData.dsR / 2, -GeoData.dsR / 2)
        lLine = lLine.Clone
        PartPicture.Add(lLine)
        ' Mirroring about the 0° axis through the origin turns the line at -dsR/2 into its partner
        ' at +dsR/2.
        lLine.Mirror(New vp_Point, 0)
        Dim lCircle As vp_Circle
        lCircle = New vp_Circle
        PartPicture.Add(lCircle)
        lCircle.SetValue(GeoData.lds - GeoData.dsR / 2, 0, GeoData.dsR / 2)
        PartPicture.Drive(New vp_Point, 45)
        ' This uses the outline's points 2 and 3, which are symmetric about the 45° diagonal, so
        ' the seat pad sits on that diagonal.
        PartPicture.Move((Outline.Point(2).X + Outline.Point(3).X) / 2, (Outline.Point(2).Y + Outline.Point(3).Y) / 2)

    End Function
End Class
''' <summary>
''' Owns one picture and viewport for the column plan and rebuilds its content on each Init.
''' </summary>
Public Class Graphic_Geom
    Private _Graphic As ViewGraphic.vp_Picture
    ''' <summary>
    ''' Screen-sized background bitmap, created only by the PictureBox constructor and passed again
    ''' by SetCover.
    ''' </summary>
    Private _BkBitmap As Bitmap
    Public ReadOnly Property Graphic() As ViewGraphic.vp_Picture
        Get
            Return _Graphic
        End Get
    End Property

    ''' <summary>
    ''' Viewport is bound to no control or bitmap and has a 1-unit margin; the other constructors
    ''' use 20 and size the viewport to their target.
    ''' </summary>
    Public Sub New()
        _Graphic = New ViewGraphic.vp_Picture(New ViewGraphic.vp_Viewport)
        _Graphic.Viewport.SetMargin(1, 1)
        _Graphic.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
    End Sub
    Public Sub New(ByVal CoverPictureBox As PictureBox)
        _Graphic = New ViewGraphic.vp_Picture(New ViewGraphic.vp_Viewport)
        _BkBitmap = New System.Drawing.Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        _Graphic.Viewport.SetPictureControls(CoverPictureBox, _BkBitmap)
        _Graphic.Viewport.SetMargin(20, 20)
        _Graphic.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
        ' The viewport area is taken from the box's size at construction.
        _Graphic.Viewport.Size(0, 0, CoverPictureBox.Width, CoverPictureBox.Height, False)
    End Sub
    Public Sub New(ByVal CoverBitmap As Bitmap)
        _Graphic = New ViewGraphic.vp_Picture(New ViewGraphic.vp_Viewport)
        _Graphic.Viewport.SetPictureControls(CoverBitmap)
        _Graphic.Viewport.SetMargin(20, 20)
        _Graphic.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.Size(0, 0, CoverBitmap.Width, CoverBitmap.Height, False)
    End Sub
    Public Sub Clear()
        _Graphic.Clear()
    End Sub
    Public Sub SetCover(ByVal CoverPictureBox As PictureBox)
        _Graphic.Viewport.SetPictureControls(CoverPictureBox, _BkBitmap)
    End Sub
    Public Sub SetCoverFree()
        _Graphic.Viewport.SetCoverFree()
    End Sub
    ''' <summary>
    ''' Adds RGraphicPLAN_ABCD when GeoOnly is False or RGraphicPLAN_Anchor when True. The part is
    ''' added before SetValue fills it, and ZoomAll runs last so the fit includes the finished
    ''' shapes.
    ''' </summary>
    Public Sub Init(ByVal Caption As String, ByVal LC As LoadCase_Geometry, Optional ByVal GeoOnly As Boolean = False)
        Clear()
        Dim PL_Geo As RGraphicPLAN_Geo
        If Not GeoOnly Then
            PL_Geo = New RGraphicPLAN_ABCD
        Else
            PL_Geo = New RGraphicPLAN_Anchor
        End If
        _Graphic.Add(PL_Geo)
        PL_Geo.SetValue(Caption, LC)
        _Graphic.Viewport.ZoomAll()
    End Sub
End Class
''' <summary>
''' Same picture and viewport wrapper as Graphic_Geom, showing a single shoe built by
''' RGraphicPLAN_Create_OneShoe.
''' </summary>
Public Class Graphic_Shoes
    Private _Graphic As ViewGraphic.vp_Picture
    Private _BkBitmap As Bitmap
    Public ReadOnly Property Graphic() As ViewGraphic.vp_Picture
        Get
            Return _Graphic
        End Get
    End Property

    Public Sub New()
        _Graphic = New ViewGraphic.vp_Picture(New ViewGraphic.vp_Viewport)
        _Graphic.Viewport.SetMargin(1, 1)
        _Graphic.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
    End Sub
    Public Sub New(ByVal CoverPictureBox As PictureBox)
        _Graphic = New ViewGraphic.vp_Picture(New ViewGraphic.vp_Viewport)
        _BkBitmap = New System.Drawing.Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        _Graphic.Viewport.SetPictureControls(CoverPictureBox, _BkBitmap)
        _Graphic.Viewport.SetMargin(20, 20)
        _Graphic.Viewport.PrinterMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.SecondaryLMeasure = vp_Viewport.eLongMeasure.e_MM
        _Graphic.Viewport.Size(0, 0, CoverPictureBox.Width, CoverPictureBox.Height, False)
    End Sub
    Public Sub Clear()
        _Graphic.Clear()
    End Sub
    Public Sub SetCover(ByVal CoverPictureBox As PictureBox)
        _Graphic.Viewport.SetPictureControls(CoverPictureBox, _BkBitmap)
    End Sub
    Public Sub SetCoverFree()
        _Graphic.Viewport.SetCoverFree()
    End Sub
    ''' <summary>
    ''' The builder receives this picture's viewport and assigns it to the new shoe before the shoe
    ''' is added; zooming comes last so it fits the finished shoe.
    ''' </summary>
    Public Sub Init(ByVal Caption As String)
        Clear()
        Dim Shoes As RGraphicPLAN_Create_OneShoe
        Shoes = New RGraphicPLAN_Create_OneShoe(_Graphic.Viewport)

        Dim OneShoe As RGraphicPLAN_OneShoe
        OneShoe = Shoes.Create(Caption)
        _Graphic.Add(OneShoe)
        _Graphic.Viewport.ZoomAll()
    End Sub
End Class

''' <summary>
''' Picture group for one shoe that also carries two reference points and a length, and applies
''' every Move, Drive and Mirror to those points too.
''' </summary>
Public Class RGraphicPLAN_OneShoe
    Inherits ViewGraphic.vp_PartPicture
    ''' <summary>
    ''' Array bound 1 gives indices 0 and 1 only; any larger Byte index throws.
    ''' </summary>
    Private _InsertPoint(1) As ViewGraphic.vp_Point '1-放柱座处,2-对角线
    ''' <summary>
    ''' Set by the builder to the cut-edge length; no transform here changes it.
    ''' </summary>
    Private _lengthBasis As Double = 0
    Default Public ReadOnly Property InsertPoint(ByVal Index As Byte) As ViewGraphic.vp_Point
        Get
            Return _InsertPoint(Index)
        End Get
    End Property
    Public Property lengthBasis() As Double
        Get
            Return _lengthBasis
        End Get
        Set(ByVal value As Double)
            _lengthBasis = value
        End Set
    End Property
    Public Sub New()
        _InsertPoint(0) = New ViewGraphic.vp_Point
        _InsertPoint(1) = New ViewGraphic.vp_Point
    End Sub
    ''' <summary>
    ''' Each transform first calls the base for the drawn children, then applies the same arguments
    ''' to both insert points, so the points stay attached to the geometry.
    ''' </summary>
    Public Overrides Sub Drive(ByVal DrivePoint As vp_Point, ByVal Angle As Double)
        MyBase.Drive(DrivePoint, Angle)
        Geo.DrivePoint_DEG(_InsertPoint(0), DrivePoint, Angle)
        Geo.DrivePoint_DEG(_InsertPoint(1), DrivePoint, Angle)
    End Sub
    Public Overrides Sub Move(ByVal dx As Double, ByVal dy As Double)
        MyBase.Move(dx, dy)
        Geo.Move(_InsertPoint(0), dx, dy)
        Geo.Move(_InsertPoint(1), dx, dy)
    End Sub
    Public Overrides Sub Mirror(ByVal BasisPoint As vp_Point, ByVal Angle As Double)
        MyBase.Mirror(BasisPoint, Angle)
        Geo.Mirror(_InsertPoint(0), BasisPoint, Angle)
        Geo.Mirror(_InsertPoint(1), BasisPoint, Angle)
    End Sub
    ''' <summary>
    ''' Copies the insert points' coordinates and lengthBasis into the clone; this relies on the
    ''' base Clone returning an RGraphicPLAN_OneShoe, since its result is converted to that type.
    ''' </summary>
    Public Overrides Function Clone() As vp_ViewBase
        Dim Value As RGraphicPLAN_OneShoe = MyBase.Clone
        Value.InsertPoint(0).X = _InsertPoint(0).X
        Value.InsertPoint(0).Y = _InsertPoint(0).Y
        Value.InsertPoint(1).X = _InsertPoint(1).X
        Value.InsertPoint(1).Y = _InsertPoint(1).Y
        Value.lengthBasis = _lengthBasis
        Clone = Value
    End Function

End Class
