Imports System.Globalization
Imports System.Threading
Imports SellaVia.Measurement

Public Class MeasurementTests
  Private Shared Sub InCulture(name As String, body As Action)
    Dim old As CultureInfo = Thread.CurrentThread.CurrentCulture
    Thread.CurrentThread.CurrentCulture = New CultureInfo(name)
    Try
      body()
    Finally
      Thread.CurrentThread.CurrentCulture = old
    End Try
  End Sub

  ' "12,5 kN" (German culture) is 12500 N; shown in kN it reads "12,5 kN" and parses back to the same value.
  ' 2.5 m are 250 cm; 2 N/mm² are 2000 kN/m².
  <Fact>
  Public Sub ParseConvertRoundTrip()
    InCulture("de-DE", Sub()
                         Dim p As Pointload = Pointload.Parse("12,5 kN")
                         Assert.Equal(12500, p(Pointload.N), 9)
                         Dim text As String = p.ToString(Pointload.kN, True)
                         Assert.Equal("12,5 kN", text)
                         Assert.Equal(p.ValueSI, Pointload.Parse(text).ValueSI, 9)
                         Assert.Equal(250, Linear.Convert(2.5, Linear.m, Linear.cm), 9)
                         Assert.Equal(2000, Distributedload.Parse("2 N/mm²")(Distributedload.kN_m2), 9)
                       End Sub)
  End Sub

  ' No number, or a unit of another measurement: TryParse gives False and Nothing, Parse throws.
  <Fact>
  Public Sub TextThatDoesNotParse()
    Dim l As Linear = New Linear()
    Assert.False(Linear.TryParse("abc", l))
    Assert.Null(l)
    Assert.False(Lineload.TryParse("5 cm", Nothing))
    Assert.Throws(Of FormatException)(Function() Linear.Parse("5 kN"))
  End Sub

  ' Feet and inches: 5 ft 6 in = 5·30.48 + 6·2.54 = 167.64 cm, with or without a space between.
  <Fact>
  Public Sub FeetAndInches()
    Assert.Equal(167.64, Linear.Parse("5'6''")(Linear.cm), 9)
    Assert.Equal(167.64, Linear.Parse("5' 6''")(Linear.cm), 9)
  End Sub

  ' The converter gives a text's value in a unit known only as MeasurementUnit: "25 cm" in m is 0.25,
  ' a plain number is already in the unit, feet go through Linear's own parser; "5 kN" is no length.
  <Fact>
  Public Sub ConverterParsesIntoUnit()
    InCulture("en-US", Sub()
                         Assert.Equal(0.25, MeasurementConverter.Parse("25 cm", Linear.m), 9)
                         Assert.Equal(3, MeasurementConverter.Parse("3", Linear.cm), 9)
                         Assert.Equal(1.524, MeasurementConverter.Parse("5'", Linear.m), 9)
                         Dim v As Double
                         Assert.False(MeasurementConverter.TryParse("5 kN", Linear.m, v))
                       End Sub)
  End Sub
End Class
