Imports ViewGraphic

Public Class GraphicTests

  ' Group of a line (0,0)-(100,50), a quarter arc about (200,100) with r 50 from 0° to 90° and a
  ' dimension line (0,0)-(100,0). In mm the dimension hangs 150 + 150 below the measured line,
  ' extension lines reach 63.75 further down (-363.75) and start at -150; the dimension line
  ' overshoots by 63.75 on both sides (-63.75..163.75). The arc spans X 200..250, Y 100..150.
  <Fact>
  Public Sub PartPictureBoundsOfLineArcAndDimension()
    Dim vp As New vp_Viewport
    Dim pp As New vp_PartPicture(vp)
    Dim l As New vp_Line : pp.Add(l) : l.SetValue(0, 0, 100, 50)
    Dim a As New vp_Arc : pp.Add(a) : a.SetValue(200, 100, 50, 0, 90)
    Dim d As New vp_Dimensional_Line(vp) : pp.Add(d) : d.SetValue(0, 0, 100, 0, "a")
    pp.Reset()
    Assert.Equal(-63.75, pp.Bounds.X, 2)
    Assert.Equal(-363.75, pp.Bounds.Y, 2)
    Assert.Equal(313.75, pp.Bounds.Width, 2)
    Assert.Equal(513.75, pp.Bounds.Height, 2)
  End Sub

  ' The copy is mirrored across 45° through the origin, then moved by (10, 0): (1,2) becomes
  ' (2,1) and then (12,1). The original's points keep their values.
  <Fact>
  Public Sub CloneMovesAndMirrorsAlone()
    Dim vp As New vp_Viewport
    Dim pp As New vp_PartPicture(vp)
    Dim l As New vp_Line : pp.Add(l) : l.SetValue(1, 2, 3, 4)
    Dim p As New vp_Polygon : pp.Add(p) : p.NewPoint(0, 0) : p.NewPoint(5, 0) : p.NewPoint(5, 1)
    Dim c As vp_PartPicture = DirectCast(pp.Clone, vp_PartPicture)
    c.Mirror(New vp_Point(0, 0), 45)
    c.Move(10, 0)
    Dim cl As vp_Line = DirectCast(c.Collection(0), vp_Line)
    Dim cp As vp_Polygon = DirectCast(c.Collection(1), vp_Polygon)
    Assert.Same(vp, cl.Viewport)
    Assert.Equal(12, cl.StartPoint.X, 9) : Assert.Equal(1, cl.StartPoint.Y, 9)
    Assert.Equal(14, cl.EndPoint.X, 9) : Assert.Equal(3, cl.EndPoint.Y, 9)
    Assert.Equal(11, cp(2).X, 9) : Assert.Equal(5, cp(2).Y, 9)
    Assert.Equal(1, l.StartPoint.X) : Assert.Equal(2, l.StartPoint.Y)
    Assert.Equal(3, l.EndPoint.X) : Assert.Equal(4, l.EndPoint.Y)
    Assert.Equal(5, p(2).X) : Assert.Equal(1, p(2).Y)
  End Sub

  ' DXF of a picture: each entity with its layer, colour and coordinates, closed polyline.
  <Fact>
  Public Sub PictureDxfHoldsEntities()
    Dim vp As New vp_Viewport
    Dim pic As New vp_Picture(vp)
    Dim l As New vp_Line : pic.Add(l) : l.SetValue(1.5, 2, 30, 40)
    Dim c As New vp_Circle : pic.Add(c) : c.SetValue(10, 20, 5)
    Dim a As New vp_Arc : pic.Add(a) : a.SetValue(0, 0, 8, 270, 45)
    Dim r As New vp_RectangleP : pic.Add(r) : r.SetValue(0, 0, 4, 3)
    Dim t As New vp_Text : pic.Add(t) : t.SetValue(7, 8, "Pos 1")
    vp.Size(0, 0, 200, 100, False)
    Dim f As String = Path.GetTempFileName()
    pic.DXF(f)
    Dim lines As String() = File.ReadAllLines(f)
    File.Delete(f)
    Dim g As New List(Of String)
    For i As Integer = 0 To lines.Length - 1 Step 2
      g.Add(lines(i).Trim & "=" & lines(i + 1).Trim)
    Next
    Dim s As String = String.Join(" ", g)
    Assert.StartsWith("0=SECTION 2=HEADER", s)
    Assert.EndsWith("0=ENDSEC 0=EOF", s)
    Assert.Contains("0=LAYER 2=BRA", s)
    Assert.Contains("0=LINE 8=BRA 62=7 10=1.5 20=2.0 30=0.0 11=30.0 21=40.0", s)
    Assert.Contains("0=CIRCLE 8=BRA 62=7 10=10.0 20=20.0 30=0.0 40=5.0", s)
    Assert.Contains("0=ARC 8=BRA 62=7 10=0.0 20=0.0 30=0.0 40=8.0 50=-90.0 51=45.0", s)
    Assert.Contains("0=POLYLINE 8=BRA 62=7 66=1 10=0.0 20=0.0 30=0.0 70=1 " &
                    "0=VERTEX 8=BRA 62=7 10=0.0 20=0.0 30=0.0 0=VERTEX 8=BRA 62=7 10=4.0 20=0.0 30=0.0 " &
                    "0=VERTEX 8=BRA 62=7 10=4.0 20=3.0 30=0.0 0=VERTEX 8=BRA 62=7 10=0.0 20=3.0 30=0.0 0=SEQEND", s)
    Assert.Matches("0=TEXT 8=BRA 62=7 10=7\.0 20=8\.0 30=0\.0 40=[0-9.]+ 1=Pos 1 ", s)
  End Sub

  Private Class KeyBox
    Inherits PictureBox
    Public Sub Press(ByVal k As Keys)
      OnKeyDown(New KeyEventArgs(k))
    End Sub
  End Class

  ' One + key zooms the window to 75 %, a scale of 4/3.
  <Fact>
  Public Sub OneZoomKeyScalesOnce()
    Dim vp As New vp_Viewport
    Dim box As New KeyBox With {.Width = 200, .Height = 100}
    vp.SetPictureControls(box, New Bitmap(200, 100))
    vp.MinMaxXY(New vp_Point(0, 0)) : vp.MinMaxXY(New vp_Point(100, 50))
    vp.Size(0, 0, 200, 100, False)
    Dim p0 As New vp_Point(0, 0), p1 As New vp_Point(10, 0)
    vp.TransformPoint(p0) : vp.TransformPoint(p1)
    Dim s0 As Double = p1.XDraw - p0.XDraw
    box.Press(Keys.Add)
    vp.TransformPoint(p0) : vp.TransformPoint(p1)
    Assert.Equal(4 / 3, (p1.XDraw - p0.XDraw) / s0, 4)
  End Sub

  ' Segments that do not reach each other give Nothing; the coordinate form runs on as a ray.
  <Fact>
  Public Sub CutLinesSegmentAndRay()
    Assert.Null(Geo.CutLines(New vp_Point(0, 0), New vp_Point(1, 1), New vp_Point(0, 4), New vp_Point(4, 0)))
    Dim p As vp_Point = Geo.CutLines(0, 0, 1, 1, 0, 4, 4, 0)
    Assert.Equal(2, p.X, 9) : Assert.Equal(2, p.Y, 9)
    Assert.Null(Geo.CutLines(0, 0, -1, -1, 0, 4, 4, 0))
  End Sub
End Class
