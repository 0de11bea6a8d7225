Imports SellaVia

' The calculation report as frmMain prints it: PageResult's pages of one calculated position, drawn
' in millimetres on a bitmap-backed Graphics (A4 at 96 dpi) until PageResult.Count.
Public Class PrintTests
  Implements IDisposable

  Private ReadOnly _Work As New WorkingFolder

  Public Sub Dispose() Implements IDisposable.Dispose
    _Work.Dispose()
  End Sub

  ' Column 0.4 × 0.4 m on C20/25, HAB H, two design load cases and the erection row.
  Private Shared Function Calculate() As CalHCC
    Dim calc As New CalHCC
    With calc
      .DataElement = New Data_Element With {.Norm = Data_Element.eNorm.EC2_GER, .PosBem = "Hall 2"}
      .Norm = Data_Element.eNorm.EC2_GER
      .Stu_a = 0.4 : .Stu_b = 0.4 : .Stu_h = 3 : .Stu_Beton = "C30/37"
      .Fu_d = 0.8 : .Fu_c = 25 : .Fu_Beton = "C20/25"
      .Wind = 1 : .WindLast = 0.8 : .EgGewicht = 1 : .Mon_Sav = 1.5
      .Art_Bef = 1 : .KoSta = 1 : .Bolzen_Typ = eBolzenTyp.HAB_H : .Bolzen_Name = "Auto"
      .CharacteristicFactor = 1.4
      .DataLoadTable = New DataLoadTable
      .DataLoadTable.Add(New LoadCase With {.N = -250, .Vx = 10, .Vy = 5, .Mx = 12.5, .My = 20})
      .DataLoadTable.Add(New LoadCase With {.N = 50, .Vx = 30, .My = 45})
      .DataLoadTable.Add(New LoadCase)
      .Calculation()
    End With
    Return calc
  End Function

  ' Draws the pages as the print handler does, until PageResult.Count; returns how many.
  Private Shared Function Print(ByVal calc As CalHCC, ByVal input As Boolean, ByVal statics As Boolean, ByVal graphic As Boolean) As Integer
    Dim printer As New Print_PHYSICAL
    Dim frame As New PageFrame
    frame.Init(printer, New Font("Arial", 8))
    Dim report As New PageResult
    report.Init(printer, frame)
    report.Calculation = calc
    ' PageResult loads its texts when the language changes.
    SellaVia.Language.Obj.SetLanguage(SellaVia.Language.eLanguage.English, True)
    With report.PrintOptions
      .Input = input : .Statics = statics : .Graphic = graphic
    End With
    Dim page As Integer = 0
    Using bmp As New Bitmap(794, 1123), g As Graphics = Graphics.FromImage(bmp)
      Do
        page += 1
        frame.Page = page
        report.Draw(g, page)
      Loop While page < report.Count
    End Using
    Return page
  End Function

  <Fact>
  Public Sub ReportPagesFollowThePrintOptions()
    Dim calc As CalHCC = Calculate()
    Assert.True(calc.Ok)

    ' The input fits on one page; the statics follow it and the plans start a page of their own.
    Assert.Equal(1, Print(calc, True, False, False))
    Assert.True(Print(calc, True, True, True) > 2)
  End Sub

End Class
