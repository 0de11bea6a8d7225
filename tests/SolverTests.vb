' The calculation end to end: CalHCC writes "input", runs the solver stand-ins (stubs/Solver) in its
' working folder and picks the bolt from their result files; dalnono.bib holds placeholder values.
Public Class SolverTests
  Implements IDisposable

  Private ReadOnly _Work As New WorkingFolder

  Public Sub New()
    ' The message texts are loaded when the language changes.
    SellaVia.Language.Obj.SetLanguage(SellaVia.Language.eLanguage.English, True)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _Work.Dispose()
  End Sub

  ' Column 0.4 × 0.4 m, 4 bolts 50 mm in from the faces (±150 mm), HAB H on C20/25, no erection loads.
  Private Shared Function Calculate(ByVal ParamArray loads As LoadCase()) As CalHCC
    Dim calc As New CalHCC
    With calc
      .Norm = Data_Element.eNorm.EC2_GER
      .Stu_a = 0.4 : .Stu_b = 0.4 : .Stu_h = 3 : .Stu_Beton = "C30/37"
      .Fu_d = 0.8 : .Fu_c = 25 : .Fu_Beton = "C20/25"
      .Wind = 1 : .WindLast = 0.8 : .EgGewicht = 1 : .Mon_Sav = 1.5
      .Art_Bef = 1 : .KoSta = 1 : .Bolzen_Typ = eBolzenTyp.HAB_H : .Bolzen_Name = "Auto"
      .CharacteristicFactor = 1.4
      .DataLoadTable = New DataLoadTable
      For Each lc As LoadCase In loads
        .DataLoadTable.Add(lc)
      Next
      .DataLoadTable.Add(New LoadCase)  ' the erection row
      .Calculation()
    End With
    Return calc
  End Function

  <Fact>
  Public Sub CalculationSelectsTheSmallestBoltThatCarriesEveryLoadCase()
    Dim calc = Calculate(New LoadCase With {.N = -250, .Vx = 10, .Vy = 5, .Mx = 12.5, .My = 20},
                         New LoadCase With {.N = 50, .Vx = 30, .My = 45})

    ' E2: tension 50/4 + 45e6·150/(4·150²) = 87.5 kN in the two bolts on the -x side, shear 30/4 kN.
    ' HAB H30 (placeholder bib): N_Rk,s 294.5 kN / γMs,N 1.40; M_Rk,s 1180.7 Nm / γMs,V 1.25;
    ' lever arm 50 + 35/2 mm. Bending 87.5/(294.5/1.4) + 7.5·67.5/(1180.7/1.25) = 0.95 governs.
    Assert.True(calc.Ok)
    Assert.Equal("HAB H30", calc.SelectedBolt.Caption)
    Assert.Equal("HCC 30", calc.SelectedHCC_Caption)
    With calc.SelectedBolt.END_CONDITION
      Assert.Equal(1, .Definitive_LoadCase)
      Assert.Equal(eFailureMode.Bending, .Definitive_FailureMode)
      Assert.Equal(CInt(Math.Round(100 * (87500 / (294500 / 1.4) + 7500 * 67.5 / (1180700 / 1.25)))), .Status_LoadCase(eFailureMode.Bending))
      Assert.Equal(CInt(Math.Round(100 * 87500 / (294500 / 1.4))), .Status_LoadCase(eFailureMode.Steel_Failure))
    End With
    ' The smaller sizes fail in that load case (H24: 87.5/(185.3/1.4) + 7.5·62.5/(589.3/1.25) > 1).
    Assert.False(calc.Status_END(2).SumStatus)
    Assert.Equal(87.5, calc.MaxAnchorFores.Value, 1)
    Assert.Equal("E 2", calc.MaxAnchorFores.Caption)
  End Sub

  <Fact>
  Public Sub LoadNoSizeCarriesRaisesError1003()
    Dim calc = Calculate(New LoadCase With {.N = 2000})

    Assert.False(calc.Ok)
    Assert.Contains(calc.msgList.Errors.Cast(Of MessageID), Function(m) m.ID = 1003)
  End Sub

End Class
