' Builds labelled picture parts. One adds a moved copy of a stirrup shape with dimension lines, a
' numbered position circle and a count-and-diameter label. The other draws a numbered circle with
' a leader line ending at its edge. AddRef reuses the leader stored by SetValue, so it must be
' called afterwards.
Imports ViewGraphic
Imports System.Math
Public Class vp_PosReinforcement
  Inherits vp_PartPicture


  ''' <summary>
  ''' Passes nFactor = 1, which selects the label without a multiplier prefix.
  ''' </summary>
  Public Sub SetValue(ByVal Reinforcement As vp_StirrupReinforcementRectangle, ByVal Pos As Integer, _
                      ByVal ds As Single, ByVal n As Integer)
    Call SetValue(Reinforcement, Pos, ds, n, 1)
  End Sub

  Public Sub SetValue(ByVal Reinforcement As vp_StirrupReinforcementRectangle, ByVal Pos As Integer, _
                      ByVal ds As Single, ByVal n As Integer, ByVal nFactor As Integer)
    Dim V As vp_StirrupReinforcementRectangle = Reinforcement.Clone
    Add(V)
    ' Shifts the copy so its left bound lands at x = 400; for example, Bounds.X = 120 moves it by
    ' 280, which keeps clear the space where the position circle sits.
    V.Move(-V.Bounds.X + 400, 0)

    'GL Höhe
    Dim DL As vp_Dimensional_Line
    ' Circular stirrups get only a width dimension; other shapes also get a height dimension down
    ' the right edge.
    If Not TypeOf V Is vp_StirrupReinforcementCircle Then
      DL = New vp_Dimensional_Line(Me.Viewport)
      Add(DL)
      DL.SetValue(V.Bounds.Left, V.Bounds.Top, V.Bounds.Left + V.Bounds.Width, V.Bounds.Top, "")

      DL = New vp_Dimensional_Line(Me.Viewport)
      Add(DL)
      DL.SetValue(V.Bounds.Right, V.Bounds.Top, V.Bounds.Right, V.Bounds.Top + V.Bounds.Height, "")

    Else 'vp_StirrupReinforcementCircle
      DL = New vp_Dimensional_Line(Me.Viewport)
      Add(DL)
      DL.SetValue(V.Bounds.Left, V.Bounds.Top, V.Bounds.Left + V.Bounds.Width, V.Bounds.Top, "")
    End If

    Dim r As Single = 75
    Dim Circle As New vp_Circle
    Add(Circle)
    Circle.SetValue(r, 0, r)

    Dim Text As New vp_Text
    Add(Text)
    Text.SetValue(Circle.MPoint.X, Circle.MPoint.Y, Pos.ToString.PadLeft(2))
    Text.VerticalAlignment = StringAlignment.Center
    Text.HorizontalAlignment = StringAlignment.Center

    Dim Bezeichnung As New vp_Text()
    Add(Bezeichnung)
    ' With n = 4 and ds = 12 the label reads "4 Ø 12"; nFactor = 2 gives "2 x 4 Ø 12", anchored 2r
    ' = 150 further left to fit the longer text.
    If nFactor = 1 Then
      Bezeichnung.SetValue(0, -3 * r, n.ToString & " Ø " & ds.ToString("0"))
    Else
      Bezeichnung.SetValue(-2 * r, -3 * r, nFactor.ToString & " x " & n.ToString & " Ø " & ds.ToString("0"))
    End If
    Bezeichnung.VerticalAlignment = StringAlignment.Far
  End Sub

End Class

Public Class vp_PositionCircle
  Inherits vp_PartPicture

  Private _r As Single = 75

  Public Property r() As Single
    Get
      Return _r
    End Get
    Set(ByVal value As Single)
      _r = value
    End Set
  End Property

  Public Sub SetValue(ByVal Pos As Integer, ByVal InsertPoint As vp_Point, ByVal PosPoint As vp_Point)
    Dim Circle As New vp_Circle
    Add(Circle)
    Circle.SetValue(PosPoint.X, PosPoint.Y, _r)

    Dim Text As New vp_Text
    Add(Text)
    Text.SetValue(Circle.MPoint.X, Circle.MPoint.Y, Pos.ToString.PadLeft(2))
    Text.VerticalAlignment = StringAlignment.Center
    Text.HorizontalAlignment = StringAlignment.Center

    Dim Line As New vp_Line
    Add(Line)
    Dim d As Double = Geo.Distance(InsertPoint, PosPoint)
    ' Scales the segment so the leader stops at the circle's edge: d = 275 and r = 75 give f ≈
    ' 0.727, so it ends 200 units from InsertPoint.
    Dim f As Double = (d - _r) / d
    Line.SetValue(InsertPoint.X, InsertPoint.Y, _
                  InsertPoint.X + f * (PosPoint.X - InsertPoint.X), _
                  InsertPoint.Y + f * (PosPoint.Y - InsertPoint.Y))
    _FirstLine = Line
  End Sub

  Private _FirstLine As vp_Line
  ''' <summary>
  ''' Draws from another point to the end of the leader stored by SetValue; before SetValue runs,
  ''' _FirstLine is Nothing.
  ''' </summary>
  Public Sub AddRef(ByVal InsertPoint As vp_Point)
    Dim Line As New vp_Line
    Add(Line)
    Line.SetValue(InsertPoint.X, InsertPoint.Y, _FirstLine.EndPoint.X, _FirstLine.EndPoint.Y)
  End Sub
End Class
