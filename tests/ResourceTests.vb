Public Class ResourceTests
  ' The shoe library embedded as HCC.HCCGeoData.xml holds one row for every bolt the shoe viewer
  ' lists; Init selects the row of a name and filters the view to it. HAB H30 (placeholder values,
  ' D = 30): xd = 2·D, d = D + 6, x(1) = 2·D, K = 4·D.
  <Fact>
  Public Sub ShoesGeoDataFindsTheRowOfABoltSize()
    Dim Geo As ShoesGeoData = ShoesGeoData.Obj
    For Each Name As String In New String() {"HAB H16", "HAB H20", "HAB H24", "HAB H30", "HAB H39",
                                             "HAB S16", "HAB S20", "HAB S24", "HAB S30", "HAB S39",
                                             "HAB MH30", "HAB MH36", "HAB MH39", "HAB MH45", "HAB MH52",
                                             "HAB MS30", "HAB MS36", "HAB MS39", "HAB MS45", "HAB MS52"}
      Geo.Init(Name)
      Assert.Equal(Name, Geo(0))
    Next
    Geo.Init("HAB H30")
    Assert.Equal(1, Geo.Dv.Count)
    Assert.Equal(60.0F, Geo.xd)
    Assert.Equal(36.0F, Geo.d)
    Assert.Equal(60.0F, Geo.x(1))
    Assert.Equal(120.0F, Geo.K)
  End Sub
End Class
