Imports ContinuousBeam

Public Class BeamTests
  ' Two spans of 4 m under a uniform load of 10 kN/m: end reactions 3/8·q·L = 15, middle 10/8·q·L = 50,
  ' support moment q·L²/8 = 20.
  <Fact>
  Public Sub TwoSpanUniformLoad()
    Dim b As New Beam(2)
    b.SetL(0, 4) : b.SetL(1, 4)
    b.G = 10
    b.Calculation()
    Assert.Equal(15, b.Vz(0), 6)
    Assert.Equal(50, b.Vz(1), 6)
    Assert.Equal(15, b.Vz(2), 6)
    Assert.Equal(20, Math.Abs(b.M(1)), 6)
    Assert.Equal(0, b.M(0), 6)
  End Sub

  ' Propped cantilever (fixed left) of 4 m with 10 kN at mid-span: fixed-end moment 3·F·L/16 = 7.5,
  ' reactions 11/16·F and 5/16·F.
  <Fact>
  Public Sub ProppedCantileverPointLoad()
    Dim b As New Beam(1)
    b.SetL(0, 4)
    b.FixationLeft = True
    b.AddLoad(New PointLoad(0, 10, 2))
    b.Calculation()
    Assert.Equal(7.5, Math.Abs(b.M(0)), 6)
    Assert.Equal(6.875, b.Vz(0), 6)
    Assert.Equal(3.125, b.Vz(1), 6)
  End Sub
End Class
